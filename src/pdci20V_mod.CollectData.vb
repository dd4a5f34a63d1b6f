' Builds a multi-line text block in avrDataString from the current PDCI-20V settings shown on
' Form1. The single routine rebuilds that string from scratch. It reads each setting control in a
' fixed order and appends one line per setting or table row. Every line has the form "NN: values
' <label>": NN is a two-digit lowercase hex index running from 00 to 3b, values are separated by
' single spaces, and the angle-bracket label is descriptive text. The version strings come from
' AVRcommand_mod and every other value comes from Form1, so the result reflects whatever those
' hold at the moment of the call.
Namespace DalveLin
Partial Module pdci20V_mod

    ''' <summary>
    ''' Takes no arguments and returns nothing; its only output is the text left in avrDataString.
    ''' That text is 60 lines, indices 0x00 to 0x3b, and each ends in vbNewLine, so the finished
    ''' string ends with a line break. Controls are only read, never changed. The hex indices are
    ''' string literals, so inserting or removing a setting anywhere means renumbering every later
    ''' line by hand.
    ''' </summary>
    Public Sub CollectData_pdci20v()
        avrDataString = "00: " + vbNewLine
        ' The device name is fixed text here, not read from any control or from the device.
        avrDataString = avrDataString + "01: PDCI-20V <device ver>" + vbNewLine
        avrDataString = avrDataString + "02: " + AVRcommand_mod.AvrBootVer + " <boot ver>" + vbNewLine
        avrDataString = avrDataString + "03: " + AVRcommand_mod.AvrSoftwareVer + " <software ver>" + vbNewLine
        avrDataString = avrDataString + "04: " + AVRcommand_mod.AvrDataVer + " <data ver>" + vbNewLine
        Dim datax As String = CStr(Form1.StaticAngle.Value * 10 / 10)
        avrDataString = avrDataString + "05: " + datax + " <static angle>" + vbNewLine
        datax = CStr(Form1.RevLimit.Value)
        avrDataString = avrDataString + "06: " + datax + " <rev limit>" + vbNewLine
        datax = CStr(Form1.DelayComp.Value)
        avrDataString = avrDataString + "07: " + datax + " <delay comp>" + vbNewLine
        datax = CStr(Form1.PulsesPerRev.Value)
        avrDataString = avrDataString + "08: " + datax + " <pulse per rev>" + vbNewLine
        datax = CStr(Form1.IgnMap.Value)
        avrDataString = avrDataString + "09: " + datax + " <ign setting nr>" + vbNewLine

        'ign sw #1
        datax = CStr(Form1.Ign1Tps1Angle1.Value)
        ' Each ignition row is built from twelve locals, datax and then data1 to data11, one per
        ' control numbered 1 to 12. Every later twelve-value row overwrites these same variables,
        ' so a row that assigned fewer of them would silently repeat values from the row before.
        Dim data1 As String = CStr(Form1.Ign1Tps1Angle2.Value)
        Dim data2 As String = CStr(Form1.Ign1Tps1Angle3.Value)
        Dim data3 As String = CStr(Form1.Ign1Tps1Angle4.Value)
        Dim data4 As String = CStr(Form1.Ign1Tps1Angle5.Value)
        Dim data5 As String = CStr(Form1.Ign1Tps1Angle6.Value)
        Dim data6 As String = CStr(Form1.Ign1Tps1Angle7.Value)
        Dim data7 As String = CStr(Form1.Ign1Tps1Angle8.Value)
        Dim data8 As String = CStr(Form1.Ign1Tps1Angle9.Value)
        Dim data9 As String = CStr(Form1.Ign1Tps1Angle10.Value)
        Dim data10 As String = CStr(Form1.Ign1Tps1Angle11.Value)
        Dim data11 As String = CStr(Form1.Ign1Tps1Angle12.Value)
        avrDataString = avrDataString + "0a: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign angle #1 TPS 0-33%>" + vbNewLine

        'ign sw #2
        datax = CStr(Form1.Ign2Tps1Angle1.Value)
        ' Rows 0a to 0f interleave the two ignition switch tables: Ign1 controls go to 0a, 0c and
        ' 0e, and Ign2 controls go to 0b, 0d and 0f. The Tps1, Tps2 and Tps3 part of each control
        ' name decides which pair of rows the control lands in.
        data1 = CStr(Form1.Ign2Tps1Angle2.Value)
        data2 = CStr(Form1.Ign2Tps1Angle3.Value)
        data3 = CStr(Form1.Ign2Tps1Angle4.Value)
        data4 = CStr(Form1.Ign2Tps1Angle5.Value)
        data5 = CStr(Form1.Ign2Tps1Angle6.Value)
        data6 = CStr(Form1.Ign2Tps1Angle7.Value)
        data7 = CStr(Form1.Ign2Tps1Angle8.Value)
        data8 = CStr(Form1.Ign2Tps1Angle9.Value)
        data9 = CStr(Form1.Ign2Tps1Angle10.Value)
        data10 = CStr(Form1.Ign2Tps1Angle11.Value)
        data11 = CStr(Form1.Ign2Tps1Angle12.Value)
        avrDataString = avrDataString + "0b: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign angle #2 TPS 0-33%>" + vbNewLine

        'ign sw #1
        datax = CStr(Form1.Ign1Tps2Angle1.Value)
        data1 = CStr(Form1.Ign1Tps2Angle2.Value)
        data2 = CStr(Form1.Ign1Tps2Angle3.Value)
        data3 = CStr(Form1.Ign1Tps2Angle4.Value)
        data4 = CStr(Form1.Ign1Tps2Angle5.Value)
        data5 = CStr(Form1.Ign1Tps2Angle6.Value)
        data6 = CStr(Form1.Ign1Tps2Angle7.Value)
        data7 = CStr(Form1.Ign1Tps2Angle8.Value)
        data8 = CStr(Form1.Ign1Tps2Angle9.Value)
        data9 = CStr(Form1.Ign1Tps2Angle10.Value)
        data10 = CStr(Form1.Ign1Tps2Angle11.Value)
        data11 = CStr(Form1.Ign1Tps2Angle12.Value)
        avrDataString = avrDataString + "0c: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign angle #1 TPS 66%>" + vbNewLine

        'ign sw #2
        datax = CStr(Form1.Ign2Tps2Angle1.Value)
        data1 = CStr(Form1.Ign2Tps2Angle2.Value)
        data2 = CStr(Form1.Ign2Tps2Angle3.Value)
        data3 = CStr(Form1.Ign2Tps2Angle4.Value)
        data4 = CStr(Form1.Ign2Tps2Angle5.Value)
        data5 = CStr(Form1.Ign2Tps2Angle6.Value)
        data6 = CStr(Form1.Ign2Tps2Angle7.Value)
        data7 = CStr(Form1.Ign2Tps2Angle8.Value)
        data8 = CStr(Form1.Ign2Tps2Angle9.Value)
        data9 = CStr(Form1.Ign2Tps2Angle10.Value)
        data10 = CStr(Form1.Ign2Tps2Angle11.Value)
        data11 = CStr(Form1.Ign2Tps2Angle12.Value)
        avrDataString = avrDataString + "0d: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign angle #2 TPS 66%>" + vbNewLine

        'ign sw #1
        datax = CStr(Form1.Ign1Tps3Angle1.Value)
        data1 = CStr(Form1.Ign1Tps3Angle2.Value)
        data2 = CStr(Form1.Ign1Tps3Angle3.Value)
        data3 = CStr(Form1.Ign1Tps3Angle4.Value)
        data4 = CStr(Form1.Ign1Tps3Angle5.Value)
        data5 = CStr(Form1.Ign1Tps3Angle6.Value)
        data6 = CStr(Form1.Ign1Tps3Angle7.Value)
        data7 = CStr(Form1.Ign1Tps3Angle8.Value)
        data8 = CStr(Form1.Ign1Tps3Angle9.Value)
        data9 = CStr(Form1.Ign1Tps3Angle10.Value)
        data10 = CStr(Form1.Ign1Tps3Angle11.Value)
        data11 = CStr(Form1.Ign1Tps3Angle12.Value)
        avrDataString = avrDataString + "0e: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign angle #1 TPS 100%>" + vbNewLine

        'ign sw #2
        datax = CStr(Form1.Ign2Tps3Angle1.Value)
        data1 = CStr(Form1.Ign2Tps3Angle2.Value)
        data2 = CStr(Form1.Ign2Tps3Angle3.Value)
        data3 = CStr(Form1.Ign2Tps3Angle4.Value)
        data4 = CStr(Form1.Ign2Tps3Angle5.Value)
        data5 = CStr(Form1.Ign2Tps3Angle6.Value)
        data6 = CStr(Form1.Ign2Tps3Angle7.Value)
        data7 = CStr(Form1.Ign2Tps3Angle8.Value)
        data8 = CStr(Form1.Ign2Tps3Angle9.Value)
        data9 = CStr(Form1.Ign2Tps3Angle10.Value)
        data10 = CStr(Form1.Ign2Tps3Angle11.Value)
        data11 = CStr(Form1.Ign2Tps3Angle12.Value)
        ' Row 0f is the last angle row. The RPM rows that follow reuse the same twelve locals and
        ' the same switch and band interleaving.
        avrDataString = avrDataString + "0f: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign angle #2 TPS 100%>" + vbNewLine

        'rpm ign sw #1
        datax = CStr(Form1.Ign1Tps1Rpm1.Value)
        ' Rows 10 to 15 mirror the angle rows by control number: 10 and 11 follow 0a and 0b, 12
        ' and 13 follow 0c and 0d, and 14 and 15 follow 0e and 0f. The n-th value in each RPM row
        ' comes from the Rpm control numbered n, in the same switch and band as the Angle control
        ' numbered n.
        data1 = CStr(Form1.Ign1Tps1Rpm2.Value)
        data2 = CStr(Form1.Ign1Tps1Rpm3.Value)
        data3 = CStr(Form1.Ign1Tps1Rpm4.Value)
        data4 = CStr(Form1.Ign1Tps1Rpm5.Value)
        data5 = CStr(Form1.Ign1Tps1Rpm6.Value)
        data6 = CStr(Form1.Ign1Tps1Rpm7.Value)
        data7 = CStr(Form1.Ign1Tps1Rpm8.Value)
        data8 = CStr(Form1.Ign1Tps1Rpm9.Value)
        data9 = CStr(Form1.Ign1Tps1Rpm10.Value)
        data10 = CStr(Form1.Ign1Tps1Rpm11.Value)
        data11 = CStr(Form1.Ign1Tps1Rpm12.Value)
        ' With RPM values from 1000 to 12000 in steps of 1000, this line would read "10: 1000 2000
        ' 3000 4000 5000 6000 7000 8000 9000 10000 11000 12000 <ign Rpm #1 TPS 0-33%>".
        avrDataString = avrDataString + "10: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign Rpm #1 TPS 0-33%>" + vbNewLine

        'rpm ign sw #2
        datax = CStr(Form1.Ign2Tps1Rpm1.Value)
        data1 = CStr(Form1.Ign2Tps1Rpm2.Value)
        data2 = CStr(Form1.Ign2Tps1Rpm3.Value)
        data3 = CStr(Form1.Ign2Tps1Rpm4.Value)
        data4 = CStr(Form1.Ign2Tps1Rpm5.Value)
        data5 = CStr(Form1.Ign2Tps1Rpm6.Value)
        data6 = CStr(Form1.Ign2Tps1Rpm7.Value)
        data7 = CStr(Form1.Ign2Tps1Rpm8.Value)
        data8 = CStr(Form1.Ign2Tps1Rpm9.Value)
        data9 = CStr(Form1.Ign2Tps1Rpm10.Value)
        data10 = CStr(Form1.Ign2Tps1Rpm11.Value)
        data11 = CStr(Form1.Ign2Tps1Rpm12.Value)
        avrDataString = avrDataString + "11: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign Rpm #2 TPS 0-33%>" + vbNewLine

        'rpm ign sw #1
        datax = CStr(Form1.Ign1Tps2Rpm1.Value)
        data1 = CStr(Form1.Ign1Tps2Rpm2.Value)
        data2 = CStr(Form1.Ign1Tps2Rpm3.Value)
        data3 = CStr(Form1.Ign1Tps2Rpm4.Value)
        data4 = CStr(Form1.Ign1Tps2Rpm5.Value)
        data5 = CStr(Form1.Ign1Tps2Rpm6.Value)
        data6 = CStr(Form1.Ign1Tps2Rpm7.Value)
        data7 = CStr(Form1.Ign1Tps2Rpm8.Value)
        data8 = CStr(Form1.Ign1Tps2Rpm9.Value)
        data9 = CStr(Form1.Ign1Tps2Rpm10.Value)
        data10 = CStr(Form1.Ign1Tps2Rpm11.Value)
        data11 = CStr(Form1.Ign1Tps2Rpm12.Value)
        avrDataString = avrDataString + "12: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign Rpm #1 TPS 66%>" + vbNewLine

        'rpm ign sw #2
        datax = CStr(Form1.Ign2Tps2Rpm1.Value)
        data1 = CStr(Form1.Ign2Tps2Rpm2.Value)
        data2 = CStr(Form1.Ign2Tps2Rpm3.Value)
        data3 = CStr(Form1.Ign2Tps2Rpm4.Value)
        data4 = CStr(Form1.Ign2Tps2Rpm5.Value)
        data5 = CStr(Form1.Ign2Tps2Rpm6.Value)
        data6 = CStr(Form1.Ign2Tps2Rpm7.Value)
        data7 = CStr(Form1.Ign2Tps2Rpm8.Value)
        data8 = CStr(Form1.Ign2Tps2Rpm9.Value)
        data9 = CStr(Form1.Ign2Tps2Rpm10.Value)
        data10 = CStr(Form1.Ign2Tps2Rpm11.Value)
        data11 = CStr(Form1.Ign2Tps2Rpm12.Value)
        avrDataString = avrDataString + "13: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign Rpm #2 TPS 66%>" + vbNewLine

        'rpm ign sw #1
        datax = CStr(Form1.Ign1Tps3Rpm1.Value)
        data1 = CStr(Form1.Ign1Tps3Rpm2.Value)
        data2 = CStr(Form1.Ign1Tps3Rpm3.Value)
        data3 = CStr(Form1.Ign1Tps3Rpm4.Value)
        data4 = CStr(Form1.Ign1Tps3Rpm5.Value)
        data5 = CStr(Form1.Ign1Tps3Rpm6.Value)
        data6 = CStr(Form1.Ign1Tps3Rpm7.Value)
        data7 = CStr(Form1.Ign1Tps3Rpm8.Value)
        data8 = CStr(Form1.Ign1Tps3Rpm9.Value)
        data9 = CStr(Form1.Ign1Tps3Rpm10.Value)
        data10 = CStr(Form1.Ign1Tps3Rpm11.Value)
        data11 = CStr(Form1.Ign1Tps3Rpm12.Value)
        avrDataString = avrDataString + "14: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign Rpm #1 TPS 100%>" + vbNewLine

        'rpm ign sw #2
        datax = CStr(Form1.Ign2Tps3Rpm1.Value)
        data1 = CStr(Form1.Ign2Tps3Rpm2.Value)
        data2 = CStr(Form1.Ign2Tps3Rpm3.Value)
        data3 = CStr(Form1.Ign2Tps3Rpm4.Value)
        data4 = CStr(Form1.Ign2Tps3Rpm5.Value)
        data5 = CStr(Form1.Ign2Tps3Rpm6.Value)
        data6 = CStr(Form1.Ign2Tps3Rpm7.Value)
        data7 = CStr(Form1.Ign2Tps3Rpm8.Value)
        data8 = CStr(Form1.Ign2Tps3Rpm9.Value)
        data9 = CStr(Form1.Ign2Tps3Rpm10.Value)
        data10 = CStr(Form1.Ign2Tps3Rpm11.Value)
        data11 = CStr(Form1.Ign2Tps3Rpm12.Value)
        ' Row 15 closes the ignition tables. After it, only data1 to data4 from this set of locals
        ' are reused, and each is reassigned before use.
        avrDataString = avrDataString + "15: " + datax + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " " + data5 + " " + data6 + " " + data7 + " " + data8 + " " + data9 + " " + data10 + " " + data11 + " <ign rev #2 TPS 100%>" + vbNewLine


        ' ign maps nr points
        Dim dataIgnMap As String
        dataIgnMap = CStr(Form1.IgnMap1Points.Value)
        data1 = CStr(Form1.IgnMap2Points.Value)
        avrDataString = avrDataString + "16: " + dataIgnMap + " " + data1 + " <nr ign points>" + vbNewLine

        'tps enable
        Dim TpsEn As String = "0"
        If Form1.TpsEnable.Checked = True Then
            TpsEn = "1"
        End If
        avrDataString = avrDataString + "17: " + TpsEn + " <enable TPS>" + vbNewLine

        'tps close position
        Dim TpsClose As String = CStr(Form1.TpsClose.Value)
        avrDataString = avrDataString + "18: " + TpsClose + " <TPS close>" + vbNewLine

        'tps open position
        Dim TpsOpen As String = CStr(Form1.TpsOpen.Value)
        avrDataString = avrDataString + "19: " + TpsOpen + " <TPS open>" + vbNewLine

        'duty sol rpm tps #1
        Dim dataSol1 As String = CStr(Form1.SolTps1Rpm1.Value)
        ' The solenoid tables have eight values per row, not twelve, and use their own locals
        ' dataSol1 to dataSol8. The six rows 1a to 1f overwrite these in turn, so each row must
        ' assign all eight before appending.
        Dim dataSol2 As String = CStr(Form1.SolTps1Rpm2.Value)
        Dim dataSol3 As String = CStr(Form1.SolTps1Rpm3.Value)
        Dim dataSol4 As String = CStr(Form1.SolTps1Rpm4.Value)
        Dim dataSol5 As String = CStr(Form1.SolTps1Rpm5.Value)
        Dim dataSol6 As String = CStr(Form1.SolTps1Rpm6.Value)
        Dim dataSol7 As String = CStr(Form1.SolTps1Rpm7.Value)
        Dim dataSol8 As String = CStr(Form1.SolTps1Rpm8.Value)
        ' Rows 1a to 1c take the SolTps1, SolTps2 and SolTps3 Rpm controls, one row per TPS band.
        ' Rows 1d to 1f take the matching Angle controls under the "power" labels.
        avrDataString = avrDataString + "1a: " + dataSol1 + " " + dataSol2 + " " + dataSol3 + " " + dataSol4 + " " + dataSol5 + " " + dataSol6 + " " + dataSol7 + " " + dataSol8 + " <duty sol rev TPS 0-33%>" + vbNewLine

        'duty sol rpm tps #2
        dataSol1 = CStr(Form1.SolTps2Rpm1.Value)
        dataSol2 = CStr(Form1.SolTps2Rpm2.Value)
        dataSol3 = CStr(Form1.SolTps2Rpm3.Value)
        dataSol4 = CStr(Form1.SolTps2Rpm4.Value)
        dataSol5 = CStr(Form1.SolTps2Rpm5.Value)
        dataSol6 = CStr(Form1.SolTps2Rpm6.Value)
        dataSol7 = CStr(Form1.SolTps2Rpm7.Value)
        dataSol8 = CStr(Form1.SolTps2Rpm8.Value)
        avrDataString = avrDataString + "1b: " + dataSol1 + " " + dataSol2 + " " + dataSol3 + " " + dataSol4 + " " + dataSol5 + " " + dataSol6 + " " + dataSol7 + " " + dataSol8 + " <duty sol rev TPS 34-66%>" + vbNewLine

        'duty sol rpm tps #3
        dataSol1 = CStr(Form1.SolTps3Rpm1.Value)
        dataSol2 = CStr(Form1.SolTps3Rpm2.Value)
        dataSol3 = CStr(Form1.SolTps3Rpm3.Value)
        dataSol4 = CStr(Form1.SolTps3Rpm4.Value)
        dataSol5 = CStr(Form1.SolTps3Rpm5.Value)
        dataSol6 = CStr(Form1.SolTps3Rpm6.Value)
        dataSol7 = CStr(Form1.SolTps3Rpm7.Value)
        dataSol8 = CStr(Form1.SolTps3Rpm8.Value)
        ' Only the Tps1, Tps2 or Tps3 part of the control names decides which band row a value
        ' lands in; the band text in the label is descriptive only.
        avrDataString = avrDataString + "1c: " + dataSol1 + " " + dataSol2 + " " + dataSol3 + " " + dataSol4 + " " + dataSol5 + " " + dataSol6 + " " + dataSol7 + " " + dataSol8 + " <duty sol rev TPS 67-100%>" + vbNewLine

        'duty sol power tps #1
        dataSol1 = CStr(Form1.SolTps1Angle1.Value)
        dataSol2 = CStr(Form1.SolTps1Angle2.Value)
        dataSol3 = CStr(Form1.SolTps1Angle3.Value)
        dataSol4 = CStr(Form1.SolTps1Angle4.Value)
        dataSol5 = CStr(Form1.SolTps1Angle5.Value)
        dataSol6 = CStr(Form1.SolTps1Angle6.Value)
        dataSol7 = CStr(Form1.SolTps1Angle7.Value)
        dataSol8 = CStr(Form1.SolTps1Angle8.Value)
        avrDataString = avrDataString + "1d: " + dataSol1 + " " + dataSol2 + " " + dataSol3 + " " + dataSol4 + " " + dataSol5 + " " + dataSol6 + " " + dataSol7 + " " + dataSol8 + " <duty sol power TPS 0-33%>" + vbNewLine

        'duty sol power tps #2
        dataSol1 = CStr(Form1.SolTps2Angle1.Value)
        dataSol2 = CStr(Form1.SolTps2Angle2.Value)
        dataSol3 = CStr(Form1.SolTps2Angle3.Value)
        dataSol4 = CStr(Form1.SolTps2Angle4.Value)
        dataSol5 = CStr(Form1.SolTps2Angle5.Value)
        dataSol6 = CStr(Form1.SolTps2Angle6.Value)
        dataSol7 = CStr(Form1.SolTps2Angle7.Value)
        dataSol8 = CStr(Form1.SolTps2Angle8.Value)
        avrDataString = avrDataString + "1e: " + dataSol1 + " " + dataSol2 + " " + dataSol3 + " " + dataSol4 + " " + dataSol5 + " " + dataSol6 + " " + dataSol7 + " " + dataSol8 + " <duty sol power TPS 34-66%>" + vbNewLine

        'duty sol power tps #3
        dataSol1 = CStr(Form1.SolTps3Angle1.Value)
        dataSol2 = CStr(Form1.SolTps3Angle2.Value)
        dataSol3 = CStr(Form1.SolTps3Angle3.Value)
        dataSol4 = CStr(Form1.SolTps3Angle4.Value)
        dataSol5 = CStr(Form1.SolTps3Angle5.Value)
        dataSol6 = CStr(Form1.SolTps3Angle6.Value)
        dataSol7 = CStr(Form1.SolTps3Angle7.Value)
        dataSol8 = CStr(Form1.SolTps3Angle8.Value)
        avrDataString = avrDataString + "1f: " + dataSol1 + " " + dataSol2 + " " + dataSol3 + " " + dataSol4 + " " + dataSol5 + " " + dataSol6 + " " + dataSol7 + " " + dataSol8 + " <duty sol power TPS 67-100%>" + vbNewLine

        'shift light
        Dim ShiftLight As String = CStr(Form1.ShiftLight.Value)
        avrDataString = avrDataString + "20: " + ShiftLight + " <shift light>" + vbNewLine

        'shift kill time
        Dim ShiftKillTime As String = CStr(Form1.ShiftKillTime.Value)
        avrDataString = avrDataString + "21: " + ShiftKillTime + " <kill time>" + vbNewLine

        'smart shift
        Dim SmartShift As String = "0"
        If Form1.SmartShift.Checked = True Then
            SmartShift = "1"
        End If
        avrDataString = avrDataString + "22: " + SmartShift + " <smart shift>" + vbNewLine

        'tct mode
        Dim TctMode As String = "0"
        If Form1.TctMode.Checked = True Then
            TctMode = "1"
        End If
        avrDataString = avrDataString + "23: " + TctMode + " <TCT mode>" + vbNewLine

        '0=map sw 1, 1=map sw 2
        Dim IgnMapSw As String = "0"
        If Form1.IgnMapSw.Checked = True Then
            IgnMapSw = "1"
        End If
        avrDataString = avrDataString + "24: " + IgnMapSw + " <ign sw>" + vbNewLine

        Dim Advance As String = CStr(Form1.Advance.Value * 10 / 10)
        avrDataString = avrDataString + "25: " + Advance + " <advance>" + vbNewLine

        Advance = CStr(Form1.Advance1.Value * 10 / 10)
        avrDataString = avrDataString + "26: " + Advance + " <advance 1>" + vbNewLine

        Advance = CStr(Form1.Advance2.Value * 10 / 10)
        avrDataString = avrDataString + "27: " + Advance + " <advance 2>" + vbNewLine

        'power jet 1
        Dim datapjon As String = CStr(Form1.PowerJet1OnRpm.Value)
        Dim datapjoff As String = CStr(Form1.PowerJet1OffRpm.Value)
        Dim datatpson As String = CStr(Form1.PowerJet1OnTps.Value)
        Dim datatpsoff As String = CStr(Form1.PowerJet1OffTps.Value)
        avrDataString = avrDataString + "28: " + datapjon + " " + datapjoff + " " + datatpson + " " + datatpsoff + " <power jet 1>" + vbNewLine

        'power jet 2
        datapjon = CStr(Form1.PowerJet2OnRpm.Value)
        datapjoff = CStr(Form1.PowerJet2OffRpm.Value)
        datatpson = CStr(Form1.PowerJet2OnTps.Value)
        datatpsoff = CStr(Form1.PowerJet2OffTps.Value)
        avrDataString = avrDataString + "29: " + datapjon + " " + datapjoff + " " + datatpson + " " + datatpsoff + " <power jet 2>" + vbNewLine

        'solenoid type
        Dim SolType As String = "0"
        If Form1.DutySolenoidEnable.Checked = True Then
            SolType = "1"
        End If
        avrDataString = avrDataString + "2a: " + SolType + " <solenoid output type>" + vbNewLine

        'power valve
        Dim PowerValve As String = CStr(Form1.PvMap.Value)
        avrDataString = avrDataString + "2b: " + PowerValve + " <pv setting nr>" + vbNewLine

        Dim PvClosePos As String = CStr(Form1.PvClosePosition.Value)
        avrDataString = avrDataString + "2c: " + PvClosePos + " <pv close>" + vbNewLine

        Dim PvOpenPos As String = CStr(Form1.PvOpenPosition.Value)
        avrDataString = avrDataString + "2d: " + PvOpenPos + " <pv open>" + vbNewLine

        Dim PvDeviation As String = CStr(Form1.PvDeviation.Value)
        avrDataString = avrDataString + "2e: " + PvDeviation + " <pv deviation>" + vbNewLine

        'power up test
        Dim PowerUpTest As String = "0"
        If Form1.PowerUpTest.Checked = True Then
            PowerUpTest = "1"
        End If
        avrDataString = avrDataString + "2f: " + PowerUpTest + " <pv test>" + vbNewLine

        ' pv maps nr points
        Dim dataPvMap As String = CStr(Form1.PvMap1Points.Value)
        data1 = CStr(Form1.PvMap2Points.Value)
        data2 = CStr(Form1.PvMap3Points.Value)
        data3 = CStr(Form1.PvMap4Points.Value)
        data4 = CStr(Form1.PvMap5Points.Value)
        avrDataString = avrDataString + "30: " + dataPvMap + " " + data1 + " " + data2 + " " + data3 + " " + data4 + " <nr pv points>" + vbNewLine

        ' pv angle 1
        Dim datapv1 As String = CStr(Form1.Pv1Angle1.Value)
        ' The power valve tables are five maps of eight values each. Angle rows 31 to 35 use the
        ' PvNAngle controls and RPM rows 36 to 3a use the PvNRpm controls, with N the map number.
        ' All ten rows reuse datapv1 to datapv8, so every row must assign all eight before
        ' appending.
        Dim datapv2 As String = CStr(Form1.Pv1Angle2.Value)
        Dim datapv3 As String = CStr(Form1.Pv1Angle3.Value)
        Dim datapv4 As String = CStr(Form1.Pv1Angle4.Value)
        Dim datapv5 As String = CStr(Form1.Pv1Angle5.Value)
        Dim datapv6 As String = CStr(Form1.Pv1Angle6.Value)
        Dim datapv7 As String = CStr(Form1.Pv1Angle7.Value)
        Dim datapv8 As String = CStr(Form1.Pv1Angle8.Value)
        avrDataString = avrDataString + "31: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv angle #1>" + vbNewLine

        ' pv angle 2
        datapv1 = CStr(Form1.Pv2Angle1.Value)
        datapv2 = CStr(Form1.Pv2Angle2.Value)
        datapv3 = CStr(Form1.Pv2Angle3.Value)
        datapv4 = CStr(Form1.Pv2Angle4.Value)
        datapv5 = CStr(Form1.Pv2Angle5.Value)
        datapv6 = CStr(Form1.Pv2Angle6.Value)
        datapv7 = CStr(Form1.Pv2Angle7.Value)
        datapv8 = CStr(Form1.Pv2Angle8.Value)
        avrDataString = avrDataString + "32: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv angle #2>" + vbNewLine

        ' pv angle 3
        datapv1 = CStr(Form1.Pv3Angle1.Value)
        datapv2 = CStr(Form1.Pv3Angle2.Value)
        datapv3 = CStr(Form1.Pv3Angle3.Value)
        datapv4 = CStr(Form1.Pv3Angle4.Value)
        datapv5 = CStr(Form1.Pv3Angle5.Value)
        datapv6 = CStr(Form1.Pv3Angle6.Value)
        datapv7 = CStr(Form1.Pv3Angle7.Value)
        datapv8 = CStr(Form1.Pv3Angle8.Value)
        avrDataString = avrDataString + "33: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv angle #3>" + vbNewLine

        ' pv angle 4
        datapv1 = CStr(Form1.Pv4Angle1.Value)
        datapv2 = CStr(Form1.Pv4Angle2.Value)
        datapv3 = CStr(Form1.Pv4Angle3.Value)
        datapv4 = CStr(Form1.Pv4Angle4.Value)
        datapv5 = CStr(Form1.Pv4Angle5.Value)
        datapv6 = CStr(Form1.Pv4Angle6.Value)
        datapv7 = CStr(Form1.Pv4Angle7.Value)
        datapv8 = CStr(Form1.Pv4Angle8.Value)
        avrDataString = avrDataString + "34: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv angle #4>" + vbNewLine

        ' pv angle 5
        datapv1 = CStr(Form1.Pv5Angle1.Value)
        datapv2 = CStr(Form1.Pv5Angle2.Value)
        datapv3 = CStr(Form1.Pv5Angle3.Value)
        datapv4 = CStr(Form1.Pv5Angle4.Value)
        datapv5 = CStr(Form1.Pv5Angle5.Value)
        datapv6 = CStr(Form1.Pv5Angle6.Value)
        datapv7 = CStr(Form1.Pv5Angle7.Value)
        datapv8 = CStr(Form1.Pv5Angle8.Value)
        avrDataString = avrDataString + "35: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv angle #5>" + vbNewLine

        ' pv rpm
        datapv1 = CStr(Form1.Pv1Rpm1.Value)
        ' The RPM rows start again at map 1, so row 36 pairs with angle row 31 and row 3a with row
        ' 35, five indices apart.
        datapv2 = CStr(Form1.Pv1Rpm2.Value)
        datapv3 = CStr(Form1.Pv1Rpm3.Value)
        datapv4 = CStr(Form1.Pv1Rpm4.Value)
        datapv5 = CStr(Form1.Pv1Rpm5.Value)
        datapv6 = CStr(Form1.Pv1Rpm6.Value)
        datapv7 = CStr(Form1.Pv1Rpm7.Value)
        datapv8 = CStr(Form1.Pv1Rpm8.Value)
        avrDataString = avrDataString + "36: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv rev #1>" + vbNewLine

        ' pv rpm
        datapv1 = CStr(Form1.Pv2Rpm1.Value)
        datapv2 = CStr(Form1.Pv2Rpm2.Value)
        datapv3 = CStr(Form1.Pv2Rpm3.Value)
        datapv4 = CStr(Form1.Pv2Rpm4.Value)
        datapv5 = CStr(Form1.Pv2Rpm5.Value)
        datapv6 = CStr(Form1.Pv2Rpm6.Value)
        datapv7 = CStr(Form1.Pv2Rpm7.Value)
        datapv8 = CStr(Form1.Pv2Rpm8.Value)
        avrDataString = avrDataString + "37: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv rev #2>" + vbNewLine

        ' pv rpm
        datapv1 = CStr(Form1.Pv3Rpm1.Value)
        datapv2 = CStr(Form1.Pv3Rpm2.Value)
        datapv3 = CStr(Form1.Pv3Rpm3.Value)
        datapv4 = CStr(Form1.Pv3Rpm4.Value)
        datapv5 = CStr(Form1.Pv3Rpm5.Value)
        datapv6 = CStr(Form1.Pv3Rpm6.Value)
        datapv7 = CStr(Form1.Pv3Rpm7.Value)
        datapv8 = CStr(Form1.Pv3Rpm8.Value)
        avrDataString = avrDataString + "38: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv rev #3>" + vbNewLine

        ' pv rpm
        datapv1 = CStr(Form1.Pv4Rpm1.Value)
        datapv2 = CStr(Form1.Pv4Rpm2.Value)
        datapv3 = CStr(Form1.Pv4Rpm3.Value)
        datapv4 = CStr(Form1.Pv4Rpm4.Value)
        datapv5 = CStr(Form1.Pv4Rpm5.Value)
        datapv6 = CStr(Form1.Pv4Rpm6.Value)
        datapv7 = CStr(Form1.Pv4Rpm7.Value)
        datapv8 = CStr(Form1.Pv4Rpm8.Value)
        avrDataString = avrDataString + "39: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv rev #4>" + vbNewLine

        ' pv rpm
        datapv1 = CStr(Form1.Pv5Rpm1.Value)
        datapv2 = CStr(Form1.Pv5Rpm2.Value)
        datapv3 = CStr(Form1.Pv5Rpm3.Value)
        datapv4 = CStr(Form1.Pv5Rpm4.Value)
        datapv5 = CStr(Form1.Pv5Rpm5.Value)
        datapv6 = CStr(Form1.Pv5Rpm6.Value)
        datapv7 = CStr(Form1.Pv5Rpm7.Value)
        datapv8 = CStr(Form1.Pv5Rpm8.Value)
        avrDataString = avrDataString + "3a: " + datapv1 + " " + datapv2 + " " + datapv3 + " " + datapv4 + " " + datapv5 + " " + datapv6 + " " + datapv7 + " " + datapv8 + " <pv rev #5>" + vbNewLine

        '0=map sw 1, 1=map sw 2
        Dim PvMapSw As String = "0"
        If Form1.PvMapSw.Checked = True Then
            PvMapSw = "1"
        End If
        ' After this append the string is complete and ends with a line break. Code that uses
        ' avrDataString should run only after this call returns, or it will see a partly built
        ' block.
        avrDataString = avrDataString + "3b: " + PvMapSw + " <pv sw>" + vbNewLine

    End Sub

End Module
End Namespace
