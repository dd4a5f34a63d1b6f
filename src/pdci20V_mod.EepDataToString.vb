' Turns a settings image, passed in as one long character string, into a numbered plain-text
' listing of labelled parameters and tables. The single function reads StringIn at fixed character
' offsets and hands each two- or four-character field to ConvertStrToDec, ConvertStrToSignedDec or
' Convert16StrToDec. Some results are scaled by ten or a hundred, and each parameter or table row
' is appended to StringOut as one CRLF-terminated line. Rows 01 to 04 instead come from version
' values held at module level in pdci20V_mod, so those must be set before the call for the listing
' to show them. Every offset is an absolute literal, not derived from its neighbours, so a layout
' change means editing each affected Substring start by hand.
Imports System.IO.Ports


Namespace DalveLin
Partial Module pdci20V_mod

    ''' <summary>
    ''' Returns the whole listing as one string whose lines are keyed 00 to 3b, counting in
    ''' hexadecimal. StringIn must be at least 1026 characters long, because the last field read
    ''' starts at offset 1024. A shorter string makes Substring throw ArgumentOutOfRangeException
    ''' partway through, and a Nothing input throws NullReferenceException on the first Substring,
    ''' so no partial listing is ever returned.
    ''' </summary>
    Function ConvertAvrEepDataToString_pdci20v(ByVal StringIn As String) As String
        ' The values are declared As String, so each numeric result is converted to text when it
        ' is assigned. Fractional results from the divisions are formatted with the current
        ' culture's decimal separator, for example 12.5 or 12,5, and that text is what appears in
        ' the output.
        Dim Value1, Value2, Value3, Value4, Value5, Value6, Value7, Value8 As String
        Dim Value9, Value10, Value11, Value12 As String
        ' Key 00 is written with no value or label and acts only as a header line, so the first
        ' real parameter is keyed 01.
        Dim StringOut As String = "00: " & vbCrLf


        ' These four version lines are not taken from StringIn. They print whatever the
        ' module-level values hold at the moment of the call.
        StringOut &= "01: " & AvrDeviceVerTxt & " <device ver>" & vbCrLf
        StringOut &= "02: " & AvrBootVer & " <boot ver>" & vbCrLf
        StringOut &= "03: " & AvrSoftwareVer & " <software ver>" & vbCrLf
        StringOut &= "04: " & AvrDataVer & " <data ver>" & vbCrLf

        ' The first four characters, offsets 0 to 3, form one field that is divided by ten. For
        ' example, if the helper returns 125, the / operator gives 12.5 and the line reads "05:
        ' 12.5 <static angle>".
        Value1 = Convert16StrToDec(StringIn.Substring(0, 4)) / 10
        StringOut &= "05: " & Value1 & " <static angle>" & vbCrLf

        ' This two-character field at offsets 4 and 5 is multiplied by a hundred. A stored 85
        ' therefore prints as 8500.
        Value1 = ConvertStrToDec(StringIn.Substring(4, 2)) * 100
        StringOut &= "06: " & Value1 & " <rev limit>" & vbCrLf

        ' Multiplying by ten means a stored 7 prints as 70.
        Value1 = ConvertStrToDec(StringIn.Substring(6, 2)) * 10
        StringOut &= "07: " & Value1 & " <delay comp>" & vbCrLf

        ' This field at offsets 8 and 9 is printed without scaling.
        Value1 = ConvertStrToDec(StringIn.Substring(8, 2))
        StringOut &= "08: " & Value1 & " <pulse per rev>" & vbCrLf


        ' After this field at offsets 10 and 11, offsets 12 through 59 are not read by this
        ' function. The next field starts at 60.
        Value1 = ConvertStrToDec(StringIn.Substring(10, 2))
        StringOut &= "09: " & Value1 & " <ign setting nr>" & vbCrLf


        '---------------------------------------------------------
        Value1 = Convert16StrToDec(StringIn.Substring(60, 4)) / 10
        ' Together with the Value1 assignment above, these twelve reads take consecutive
        ' four-character fields from offset 60 to 107. Each field is divided by ten, exactly like
        ' the static angle.
        Value2 = Convert16StrToDec(StringIn.Substring(64, 4)) / 10
        Value3 = Convert16StrToDec(StringIn.Substring(68, 4)) / 10
        Value4 = Convert16StrToDec(StringIn.Substring(72, 4)) / 10
        Value5 = Convert16StrToDec(StringIn.Substring(76, 4)) / 10
        Value6 = Convert16StrToDec(StringIn.Substring(80, 4)) / 10
        Value7 = Convert16StrToDec(StringIn.Substring(84, 4)) / 10
        Value8 = Convert16StrToDec(StringIn.Substring(88, 4)) / 10
        Value9 = Convert16StrToDec(StringIn.Substring(92, 4)) / 10
        Value10 = Convert16StrToDec(StringIn.Substring(96, 4)) / 10
        Value11 = Convert16StrToDec(StringIn.Substring(100, 4)) / 10
        Value12 = Convert16StrToDec(StringIn.Substring(104, 4)) / 10

        ' One table row becomes one line with its twelve values separated by single spaces and the
        ' label after them. Each row of this kind covers 48 characters of StringIn.
        StringOut &= "0a: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " " & Value9 & " " & Value10 & " " & Value11 & " " & Value12 & " <ign angle #1 TPS 0-33%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = Convert16StrToDec(StringIn.Substring(108, 4)) / 10
        ' Row #2 begins at 108, directly after row #1 ends at 107.
        Value2 = Convert16StrToDec(StringIn.Substring(112, 4)) / 10
        Value3 = Convert16StrToDec(StringIn.Substring(116, 4)) / 10
        Value4 = Convert16StrToDec(StringIn.Substring(120, 4)) / 10
        Value5 = Convert16StrToDec(StringIn.Substring(124, 4)) / 10
        Value6 = Convert16StrToDec(StringIn.Substring(128, 4)) / 10
        Value7 = Convert16StrToDec(StringIn.Substring(132, 4)) / 10
        Value8 = Convert16StrToDec(StringIn.Substring(136, 4)) / 10
        Value9 = Convert16StrToDec(StringIn.Substring(140, 4)) / 10
        Value10 = Convert16StrToDec(StringIn.Substring(144, 4)) / 10
        Value11 = Convert16StrToDec(StringIn.Substring(148, 4)) / 10
        Value12 = Convert16StrToDec(StringIn.Substring(152, 4)) / 10

        ' Offsets 156 to 203 are not read. That is the size of one more 48-character row, so each
        ' TPS band of angle tables spans 144 characters, of which only the first two rows are
        ' listed.
        StringOut &= "0b: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " " & Value9 & " " & Value10 & " " & Value11 & " " & Value12 & " <ign angle #2 TPS 0-33%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = Convert16StrToDec(StringIn.Substring(204, 4)) / 10
        ' This band starts at 204, which is 60 plus 144, and the row layout matches the 0-33%
        ' band.
        Value2 = Convert16StrToDec(StringIn.Substring(208, 4)) / 10
        Value3 = Convert16StrToDec(StringIn.Substring(212, 4)) / 10
        Value4 = Convert16StrToDec(StringIn.Substring(216, 4)) / 10
        Value5 = Convert16StrToDec(StringIn.Substring(220, 4)) / 10
        Value6 = Convert16StrToDec(StringIn.Substring(224, 4)) / 10
        Value7 = Convert16StrToDec(StringIn.Substring(228, 4)) / 10
        Value8 = Convert16StrToDec(StringIn.Substring(232, 4)) / 10
        Value9 = Convert16StrToDec(StringIn.Substring(236, 4)) / 10
        Value10 = Convert16StrToDec(StringIn.Substring(240, 4)) / 10
        Value11 = Convert16StrToDec(StringIn.Substring(244, 4)) / 10
        Value12 = Convert16StrToDec(StringIn.Substring(248, 4)) / 10

        ' Key 0c is the first row of the 66% band.
        StringOut &= "0c: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " " & Value9 & " " & Value10 & " " & Value11 & " " & Value12 & " <ign angle #1 TPS 66%>" & vbCrLf


        '---------------------------------------------------------
        Value1 = Convert16StrToDec(StringIn.Substring(252, 4)) / 10
        ' Row #2 of the 66% band covers offsets 252 to 299.
        Value2 = Convert16StrToDec(StringIn.Substring(256, 4)) / 10
        Value3 = Convert16StrToDec(StringIn.Substring(260, 4)) / 10
        Value4 = Convert16StrToDec(StringIn.Substring(264, 4)) / 10
        Value5 = Convert16StrToDec(StringIn.Substring(268, 4)) / 10
        Value6 = Convert16StrToDec(StringIn.Substring(272, 4)) / 10
        Value7 = Convert16StrToDec(StringIn.Substring(276, 4)) / 10
        Value8 = Convert16StrToDec(StringIn.Substring(280, 4)) / 10
        Value9 = Convert16StrToDec(StringIn.Substring(284, 4)) / 10
        Value10 = Convert16StrToDec(StringIn.Substring(288, 4)) / 10
        Value11 = Convert16StrToDec(StringIn.Substring(292, 4)) / 10
        Value12 = Convert16StrToDec(StringIn.Substring(296, 4)) / 10

        ' The third row slot of this band, offsets 300 to 347, is skipped in the same way as in
        ' the 0-33% band.
        StringOut &= "0d: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " " & Value9 & " " & Value10 & " " & Value11 & " " & Value12 & " <ign angle #2 TPS 66%>" & vbCrLf


        '---------------------------------------------------------
        Value1 = Convert16StrToDec(StringIn.Substring(348, 4)) / 10
        ' The 100% band starts at 348, which is 204 plus 144.
        Value2 = Convert16StrToDec(StringIn.Substring(352, 4)) / 10
        Value3 = Convert16StrToDec(StringIn.Substring(356, 4)) / 10
        Value4 = Convert16StrToDec(StringIn.Substring(360, 4)) / 10
        Value5 = Convert16StrToDec(StringIn.Substring(364, 4)) / 10
        Value6 = Convert16StrToDec(StringIn.Substring(368, 4)) / 10
        Value7 = Convert16StrToDec(StringIn.Substring(372, 4)) / 10
        Value8 = Convert16StrToDec(StringIn.Substring(376, 4)) / 10
        Value9 = Convert16StrToDec(StringIn.Substring(380, 4)) / 10
        Value10 = Convert16StrToDec(StringIn.Substring(384, 4)) / 10
        Value11 = Convert16StrToDec(StringIn.Substring(388, 4)) / 10
        Value12 = Convert16StrToDec(StringIn.Substring(392, 4)) / 10

        ' Key 0e is the first row of the 100% band.
        StringOut &= "0e: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " " & Value9 & " " & Value10 & " " & Value11 & " " & Value12 & " <ign angle #1 TPS 100%>" & vbCrLf


        '---------------------------------------------------------
        Value1 = Convert16StrToDec(StringIn.Substring(396, 4)) / 10
        ' Row #2 of the 100% band covers offsets 396 to 443, the last angle data read.
        Value2 = Convert16StrToDec(StringIn.Substring(400, 4)) / 10
        Value3 = Convert16StrToDec(StringIn.Substring(404, 4)) / 10
        Value4 = Convert16StrToDec(StringIn.Substring(408, 4)) / 10
        Value5 = Convert16StrToDec(StringIn.Substring(412, 4)) / 10
        Value6 = Convert16StrToDec(StringIn.Substring(416, 4)) / 10
        Value7 = Convert16StrToDec(StringIn.Substring(420, 4)) / 10
        Value8 = Convert16StrToDec(StringIn.Substring(424, 4)) / 10
        Value9 = Convert16StrToDec(StringIn.Substring(428, 4)) / 10
        Value10 = Convert16StrToDec(StringIn.Substring(432, 4)) / 10
        Value11 = Convert16StrToDec(StringIn.Substring(436, 4)) / 10
        Value12 = Convert16StrToDec(StringIn.Substring(440, 4)) / 10

        ' Offsets 444 to 467 are not read. The rev tables that follow use two-character fields
        ' instead of four.
        StringOut &= "0f: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " " & Value9 & " " & Value10 & " " & Value11 & " " & Value12 & " <ign angle #2 TPS 100%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(468, 2))
        ' Each rev row is twelve two-character fields, 24 characters per row, starting at 468.
        ' These values are not scaled numerically.
        Value2 = ConvertStrToDec(StringIn.Substring(470, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(472, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(474, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(476, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(478, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(480, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(482, 2))
        Value9 = ConvertStrToDec(StringIn.Substring(484, 2))
        Value10 = ConvertStrToDec(StringIn.Substring(486, 2))
        Value11 = ConvertStrToDec(StringIn.Substring(488, 2))
        Value12 = ConvertStrToDec(StringIn.Substring(490, 2))

        ' The hundreds are produced by appending the text "00" rather than by multiplying. A
        ' stored 45 prints as 4500, but a stored 0 prints as 000, whereas the * 100 used for the
        ' rev limit would print 0.
        StringOut &= "10: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 " & Value9 & "00 " & Value10 & "00 " & Value11 & "00 " & Value12 & "00 <ign rev #1 TPS 0-33%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(492, 2))
        ' Row #2 runs from 492 to 515, directly after row #1.
        Value2 = ConvertStrToDec(StringIn.Substring(494, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(496, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(498, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(500, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(502, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(504, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(506, 2))
        Value9 = ConvertStrToDec(StringIn.Substring(508, 2))
        Value10 = ConvertStrToDec(StringIn.Substring(510, 2))
        Value11 = ConvertStrToDec(StringIn.Substring(512, 2))
        Value12 = ConvertStrToDec(StringIn.Substring(514, 2))

        ' Offsets 516 to 539 are skipped. That is one 24-character row, so rev bands are 72
        ' characters apart, mirroring the three-slot layout of the angle tables.
        StringOut &= "11: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 " & Value9 & "00 " & Value10 & "00 " & Value11 & "00 " & Value12 & "00 <ign rev #2 TPS 0-33%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(540, 2))
        ' The 66% rev band starts at 540, which is 468 plus 72.
        Value2 = ConvertStrToDec(StringIn.Substring(542, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(544, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(546, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(548, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(550, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(552, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(554, 2))
        Value9 = ConvertStrToDec(StringIn.Substring(556, 2))
        Value10 = ConvertStrToDec(StringIn.Substring(558, 2))
        Value11 = ConvertStrToDec(StringIn.Substring(560, 2))
        Value12 = ConvertStrToDec(StringIn.Substring(562, 2))

        ' Key 12 is the first row of the 66% rev band.
        StringOut &= "12: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 " & Value9 & "00 " & Value10 & "00 " & Value11 & "00 " & Value12 & "00 <ign rev #1 TPS 66%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(564, 2))
        ' Row #2 of the 66% rev band covers offsets 564 to 587.
        Value2 = ConvertStrToDec(StringIn.Substring(566, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(568, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(570, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(572, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(574, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(576, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(578, 2))
        Value9 = ConvertStrToDec(StringIn.Substring(580, 2))
        Value10 = ConvertStrToDec(StringIn.Substring(582, 2))
        Value11 = ConvertStrToDec(StringIn.Substring(584, 2))
        Value12 = ConvertStrToDec(StringIn.Substring(586, 2))

        ' Offsets 588 to 611 are skipped in the same way, as the unlisted third row slot.
        StringOut &= "13: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 " & Value9 & "00 " & Value10 & "00 " & Value11 & "00 " & Value12 & "00 <ign rev #2 TPS 66%>" & vbCrLf


        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(612, 2))
        ' The 100% rev band starts at 612, which is 540 plus 72.
        Value2 = ConvertStrToDec(StringIn.Substring(614, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(616, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(618, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(620, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(622, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(624, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(626, 2))
        Value9 = ConvertStrToDec(StringIn.Substring(628, 2))
        Value10 = ConvertStrToDec(StringIn.Substring(630, 2))
        Value11 = ConvertStrToDec(StringIn.Substring(632, 2))
        Value12 = ConvertStrToDec(StringIn.Substring(634, 2))

        ' Key 14 is the first row of the 100% rev band.
        StringOut &= "14: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 " & Value9 & "00 " & Value10 & "00 " & Value11 & "00 " & Value12 & "00 <ign rev #1 TPS 100%>" & vbCrLf


        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(636, 2))
        ' Row #2 of the 100% rev band covers offsets 636 to 659.
        Value2 = ConvertStrToDec(StringIn.Substring(638, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(640, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(642, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(644, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(646, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(648, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(650, 2))
        Value9 = ConvertStrToDec(StringIn.Substring(652, 2))
        Value10 = ConvertStrToDec(StringIn.Substring(654, 2))
        Value11 = ConvertStrToDec(StringIn.Substring(656, 2))
        Value12 = ConvertStrToDec(StringIn.Substring(658, 2))

        ' Offsets 660 and 661 are not read. The next field starts at 662.
        StringOut &= "15: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 " & Value9 & "00 " & Value10 & "00 " & Value11 & "00 " & Value12 & "00 <ign rev #2 TPS 100%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(662, 2))
        ' Two unscaled counts at 662 and 664 share the single line keyed 16.
        Value2 = ConvertStrToDec(StringIn.Substring(664, 2))

        StringOut &= "16: " & Value1 & " " & Value2 & " <nr ign points>" & vbCrLf


        ' This single field at 666 is printed as stored.
        Value1 = ConvertStrToDec(StringIn.Substring(666, 2))
        StringOut &= "17: " & Value1 & " <enable TPS>" & vbCrLf


        ' The TPS limits are four-character fields at 668 and 672. Unlike the angle fields, they
        ' are printed as whole values with no division.
        Value1 = Convert16StrToDec(StringIn.Substring(668, 4))
        StringOut &= "18: " & Value1 & " <TPS close>" & vbCrLf
        Value1 = Convert16StrToDec(StringIn.Substring(672, 4))
        ' The TPS open field occupies offsets 672 to 675.
        StringOut &= "19: " & Value1 & " <TPS open>" & vbCrLf


        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(676, 2))
        ' The duty tables are eight two-character fields per row, 16 characters each. Three rows
        ' run contiguously from 676 to 723, with no skipped slot between them.
        Value2 = ConvertStrToDec(StringIn.Substring(678, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(680, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(682, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(684, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(686, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(688, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(690, 2))

        ' As in the ignition rev rows, the text "00" is appended to each value instead of
        ' multiplying it.
        StringOut &= "1a: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 <duty sol rev TPS 0-33%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(692, 2))
        ' Row 1b runs from 692 to 707.
        Value2 = ConvertStrToDec(StringIn.Substring(694, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(696, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(698, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(700, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(702, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(704, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(706, 2))

        ' Key 1b is the middle TPS band of the solenoid rev table.
        StringOut &= "1b: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 <duty sol rev TPS 34-66%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(708, 2))
        ' Row 1c runs from 708 to 723.
        Value2 = ConvertStrToDec(StringIn.Substring(710, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(712, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(714, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(716, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(718, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(720, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(722, 2))

        ' Key 1c is the last band of the solenoid rev table.
        StringOut &= "1c: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 <duty sol rev TPS 67-100%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(724, 2))
        ' The power rows run contiguously from 724 to 771 in the same eight-by-two layout. Their
        ' values are printed without any appended zeros.
        Value2 = ConvertStrToDec(StringIn.Substring(726, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(728, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(730, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(732, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(734, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(736, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(738, 2))

        ' Key 1d holds eight unscaled values with no "00" suffix.
        StringOut &= "1d: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " <duty sol power TPS 0-33%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(740, 2))
        ' Row 1e runs from 740 to 755.
        Value2 = ConvertStrToDec(StringIn.Substring(742, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(744, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(746, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(748, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(750, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(752, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(754, 2))

        ' Key 1e is the middle band of the solenoid power table.
        StringOut &= "1e: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " <duty sol power TPS 34-66%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(756, 2))
        ' Row 1f runs from 756 to 771.
        Value2 = ConvertStrToDec(StringIn.Substring(758, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(760, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(762, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(764, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(766, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(768, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(770, 2))

        ' Key 1f is the last band of the solenoid power table.
        StringOut &= "1f: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " <duty sol power TPS 67-100%>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(772, 2)) * 100
        ' Here the hundreds come from numeric multiplication, so a stored 0 prints as 0, not 000.
        StringOut &= "20: " & Value1 & " <shift light>" & vbCrLf


        ' The fields from 774 to 780 are single unscaled settings, one per line.
        Value1 = ConvertStrToDec(StringIn.Substring(774, 2))
        StringOut &= "21: " & Value1 & " <kill time>" & vbCrLf

        ' The smart shift field is read from offsets 776 and 777.
        Value1 = ConvertStrToDec(StringIn.Substring(776, 2))
        StringOut &= "22: " & Value1 & " <smart shift>" & vbCrLf


        ' The TCT mode field is read from offsets 778 and 779.
        Value1 = ConvertStrToDec(StringIn.Substring(778, 2))
        StringOut &= "23: " & Value1 & " <TCT mode>" & vbCrLf


        ' The ign sw field is read from offsets 780 and 781.
        Value1 = ConvertStrToDec(StringIn.Substring(780, 2))
        StringOut &= "24: " & Value1 & " <ign sw>" & vbCrLf

        ' The three advance fields at 782, 784 and 786 go through the signed converter and are
        ' then divided by ten. If the helper returns -15, for example, the line shows -1.5.
        Value1 = ConvertStrToSignedDec(StringIn.Substring(782, 2)) / 10
        StringOut &= "25: " & Value1 & " <advance>" & vbCrLf

        Value1 = ConvertStrToSignedDec(StringIn.Substring(784, 2)) / 10
        ' Advance 1 uses the same signed divide-by-ten scaling as the field above.
        StringOut &= "26: " & Value1 & " <advance 1>" & vbCrLf

        Value1 = ConvertStrToSignedDec(StringIn.Substring(786, 2)) / 10
        ' Advance 2 is the last of the three signed advance fields.
        StringOut &= "27: " & Value1 & " <advance 2>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToSignedDec(StringIn.Substring(788, 2)) * 100
        ' Each power jet line has four signed fields. The first two are multiplied by a hundred,
        ' so -3 becomes -300, and the last two are printed as returned.
        Value2 = ConvertStrToSignedDec(StringIn.Substring(790, 2)) * 100
        Value3 = ConvertStrToSignedDec(StringIn.Substring(792, 2))
        Value4 = ConvertStrToSignedDec(StringIn.Substring(794, 2))

        ' The four power jet values come from offsets 788 to 795.
        StringOut &= "28: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " <power jet 1>" & vbCrLf


        '---------------------------------------------------------
        Value1 = ConvertStrToSignedDec(StringIn.Substring(796, 2)) * 100
        ' Power jet 2 repeats the same four-field layout at offsets 796 to 803.
        Value2 = ConvertStrToSignedDec(StringIn.Substring(798, 2)) * 100
        Value3 = ConvertStrToSignedDec(StringIn.Substring(800, 2))
        Value4 = ConvertStrToSignedDec(StringIn.Substring(802, 2))

        ' Key 29 mirrors the format of key 28.
        StringOut &= "29: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " <power jet 2>" & vbCrLf


        '---------------------------------------------------------
        Value1 = ConvertStrToSignedDec(StringIn.Substring(804, 2))
        ' This field at 804 goes through the signed converter but is not scaled.
        StringOut &= "2a: " & Value1 & " <solenoid output type>" & vbCrLf


        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(806, 2))
        ' The pv section starts at 806 with a single unscaled field.
        StringOut &= "2b: " & Value1 & " <pv setting nr>" & vbCrLf

        Value1 = Convert16StrToDec(StringIn.Substring(808, 4))
        ' Like the TPS limits, these pv limits are four-character fields at 808 and 812, printed
        ' with no scaling.
        StringOut &= "2c: " & Value1 & " <pv close>" & vbCrLf
        Value1 = Convert16StrToDec(StringIn.Substring(812, 4))
        ' The pv open field occupies offsets 812 to 815.
        StringOut &= "2d: " & Value1 & " <pv open>" & vbCrLf

        Value1 = ConvertStrToDec(StringIn.Substring(816, 2))
        ' The pv deviation field at 816 is printed as stored.
        StringOut &= "2e: " & Value1 & " <pv deviation>" & vbCrLf

        Value1 = ConvertStrToDec(StringIn.Substring(818, 2))
        ' Offsets 820 and 821, after this field at 818, are not read.
        StringOut &= "2f: " & Value1 & " <pv test>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(822, 2))
        ' Five unscaled counts from 822 to 831 share the single line keyed 30. Offsets 832 to 847
        ' are not read after them.
        Value2 = ConvertStrToDec(StringIn.Substring(824, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(826, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(828, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(830, 2))

        StringOut &= "30: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " <nr pv points>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(848, 2))
        ' The pv angle tables are five contiguous rows of eight two-character fields, covering 848
        ' to 927. Unlike the ignition angle tables, these values are not divided by ten.
        Value2 = ConvertStrToDec(StringIn.Substring(850, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(852, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(854, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(856, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(858, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(860, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(862, 2))

        ' Key 31 is the first of the five pv angle rows.
        StringOut &= "31: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " <pv angle #1>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(864, 2))
        ' Row #2 covers offsets 864 to 879.
        Value2 = ConvertStrToDec(StringIn.Substring(866, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(868, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(870, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(872, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(874, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(876, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(878, 2))

        StringOut &= "32: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " <pv angle #2>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(880, 2))
        ' Row #3 covers offsets 880 to 895.
        Value2 = ConvertStrToDec(StringIn.Substring(882, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(884, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(886, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(888, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(890, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(892, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(894, 2))

        StringOut &= "33: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " <pv angle #3>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(896, 2))
        ' Row #4 covers offsets 896 to 911.
        Value2 = ConvertStrToDec(StringIn.Substring(898, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(900, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(902, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(904, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(906, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(908, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(910, 2))

        StringOut &= "34: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " <pv angle #4>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(912, 2))
        ' Row #5 covers offsets 912 to 927.
        Value2 = ConvertStrToDec(StringIn.Substring(914, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(916, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(918, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(920, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(922, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(924, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(926, 2))

        ' Offsets 928 to 943, one 16-character row's worth, are not read before the pv rev tables.
        StringOut &= "35: " & Value1 & " " & Value2 & " " & Value3 & " " & Value4 & " " & Value5 & " " & Value6 & " " & Value7 & " " & Value8 & " <pv angle #5>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(944, 2))
        ' The pv rev tables are five contiguous rows from 944 to 1023. As with the other rev
        ' tables, "00" is appended as text.
        Value2 = ConvertStrToDec(StringIn.Substring(946, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(948, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(950, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(952, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(954, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(956, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(958, 2))

        StringOut &= "36: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 <pv rev #1>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(960, 2))
        ' Row #2 covers offsets 960 to 975.
        Value2 = ConvertStrToDec(StringIn.Substring(962, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(964, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(966, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(968, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(970, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(972, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(974, 2))

        StringOut &= "37: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 <pv rev #2>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(976, 2))
        ' Row #3 covers offsets 976 to 991.
        Value2 = ConvertStrToDec(StringIn.Substring(978, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(980, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(982, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(984, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(986, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(988, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(990, 2))

        StringOut &= "38: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 <pv rev #3>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(992, 2))
        ' Row #4 covers offsets 992 to 1007.
        Value2 = ConvertStrToDec(StringIn.Substring(994, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(996, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(998, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(1000, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(1002, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(1004, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(1006, 2))

        StringOut &= "39: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 <pv rev #4>" & vbCrLf

        '---------------------------------------------------------
        Value1 = ConvertStrToDec(StringIn.Substring(1008, 2))
        ' Row #5 covers offsets 1008 to 1023.
        Value2 = ConvertStrToDec(StringIn.Substring(1010, 2))
        Value3 = ConvertStrToDec(StringIn.Substring(1012, 2))
        Value4 = ConvertStrToDec(StringIn.Substring(1014, 2))
        Value5 = ConvertStrToDec(StringIn.Substring(1016, 2))
        Value6 = ConvertStrToDec(StringIn.Substring(1018, 2))
        Value7 = ConvertStrToDec(StringIn.Substring(1020, 2))
        Value8 = ConvertStrToDec(StringIn.Substring(1022, 2))

        StringOut &= "3a: " & Value1 & "00 " & Value2 & "00 " & Value3 & "00 " & Value4 & "00 " & Value5 & "00 " & Value6 & "00 " & Value7 & "00 " & Value8 & "00 <pv rev #5>" & vbCrLf

        ' This field at 1024 and 1025 is the highest position read, and it sets the 1026-character
        ' minimum length for StringIn.
        Value1 = ConvertStrToDec(StringIn.Substring(1024, 2))
        StringOut &= "3b: " & Value1 & " <pv sw>" & vbCrLf

        ' Every line, including the last one, ends in CRLF, so the returned text always finishes
        ' with a line break.
        Return StringOut
    End Function

End Module
End Namespace
