Namespace DalveLin
Partial Module pdci20V_mod

    ''' <summary>
    ''' Fills every editor control from avrDataString, the configuration text read from the unit.
    ''' Each field is found by a tag such as "05:" plus an index that selects which value under that
    ''' tag is wanted. GetDataPosition gives the start of the value and GetDataLength its span, and
    ''' that pair feeds Substring. Form1 is the default form instance, which Visual Basic keeps per
    ''' thread. This sub has to run on the thread that shows the form; on another thread, Form1
    ''' would name a different, unseen instance.
    ''' </summary>
    Public Sub ShowDataString_pdci20v()
        ' The helpers hand back UInt32, but Substring takes Integer parameters. The implicit
        ' narrowing raises OverflowException for any value above Integer.MaxValue instead of
        ' wrapping it. Keep these two variables unsigned only while the helpers return that type.
        Dim dataPosition_tmp As UInt32
        ' Both temporaries are shared by every field in the sub and are overwritten on each read,
        ' first the position and then the length. No value carries over from one field to the
        ' next. A field can therefore be moved, removed or added as its own block of three
        ' statements without disturbing its neighbours, provided the position line stays first in
        ' the block.
        Dim dataLength_tmp As UInt32
        ' i never goes above 11, well within the Byte range.
        Dim i As Byte

        ' The flag is reset before any lookup so that a fault left from an earlier read does not
        ' trigger the warning for this one. This sub never sets it to 1 itself, so anything that
        ' raises it has to happen in the calls made between here and the check at the end.
        dataError = 0 'clear error flag
        ' Every Substring call below throws ArgumentOutOfRangeException if the position plus the
        ' length runs past the end of avrDataString. If that happens, the sub stops at that field.
        ' Controls filled earlier keep the new values and controls later on keep their previous
        ' ones, so the form shows a mix of old and new data. The "Data error!" message at the end
        ' is never reached in that case.
        dataPosition_tmp = GetDataPosition(avrDataString, "05:", 0) 'static angle
        ' The length lookup takes the position just found, not the tag, so it measures from the
        ' start of this value. The two calls must stay in this order. If they were swapped, the
        ' length would be measured from the previous field's start, which in this first block is
        ' zero, the default of an unassigned UInt32. For example, a position of 10 and a length of
        ' 3 make Substring return the characters at indexes 10, 11 and 12. A length of 0 gives an
        ' empty string, which a Text property accepts without error.
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        ' No trimming or numeric check is done here. Whatever characters fall inside the span,
        ' spaces included, go into the control as they are, and the editor is left to validate
        ' them later.
        Form1.StaticAngle.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Tag 06 follows the same three-statement pattern as tag 05. It looks up the start at
        ' index 0, measures the span from that start, and copies the span into one control. Every
        ' single-value field from here to the end of the sub has this shape and differs only in
        ' the tag string and the target control.
        dataPosition_tmp = GetDataPosition(avrDataString, "06:", 0) 'revolutions limit
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        ' Setting Text on a WinForms control raises its TextChanged event when the new text
        ' differs from the old. Any handler attached to these controls therefore runs partway
        ' through this sub. At that moment, controls further down still hold the values they had
        ' before the call, so a handler that reads other controls can see new and old data side by
        ' side.
        Form1.RevLimit.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Tag 07 fills DelayComp. The tags are read in ascending order, but nothing in this sub
        ' depends on that order, because each lookup names its own tag and index. Reordering the
        ' blocks would not change which value lands in which control. It would only change which
        ' controls are already filled when a Substring exception stops the sub.
        dataPosition_tmp = GetDataPosition(avrDataString, "07:", 0) 'calc delay compensation
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.DelayComp.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Tag 08 fills PulsesPerRev with the raw text. No conversion happens here, so leading
        ' zeros or a sign in the source text stay visible in the control exactly as they were
        ' received.
        dataPosition_tmp = GetDataPosition(avrDataString, "08:", 0) 'pulses per rev
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PulsesPerRev.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Tag 09 is a single value read into IgnMap. It is separate from the per-map point counts
        ' that tag 16 carries further down, and nothing here checks the two against each other.
        dataPosition_tmp = GetDataPosition(avrDataString, "09:", 0) 'ignition points
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        ' IgnMap is the last of the five leading single-value tags, 05 to 09. From the next tag
        ' onward, every table is read with a loop over the value index.
        Form1.IgnMap.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Tags 0a to 0f each carry 12 angle values, read as indexes 0 to 11 into controls numbered
        ' 1 to 12. The tags alternate between the two ignition maps within each throttle band: 0a
        ' fills Ign1Tps1, 0b Ign2Tps1, 0c Ign1Tps2, 0d Ign2Tps2, 0e Ign1Tps3 and 0f Ign2Tps3. The
        ' next tag is therefore the other map in the same band, not the next band of the same map.
        For i = 0 To 11
            ' All twelve If tests run on each pass, and only the one that matches i assigns. Index
            ' n therefore always lands in the control numbered n + 1.
            dataPosition_tmp = GetDataPosition(avrDataString, "0a:", i)
            ' The position and length lookups run on every pass before any If is tested. Each pass
            ' therefore costs two lookups even though only one control is written. Over the twelve
            ' passes that makes 24 calls for this one table.
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            ' Substring is in the Then part of a single-line If, so it is evaluated only when the
            ' test holds. A span that runs past the end of the string throws in the pass for its
            ' own index. Controls filled in earlier passes of this loop keep their new text, and
            ' later ones keep the old.
            If i = 0 Then Form1.Ign1Tps1Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign1Tps1Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign1Tps1Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign1Tps1Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign1Tps1Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign1Tps1Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign1Tps1Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign1Tps1Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign1Tps1Angle9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign1Tps1Angle10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign1Tps1Angle11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            ' Index 11 is the highest value the loop reaches, matching the For bound. Lowering the
            ' bound would leave Ign1Tps1Angle12 with whatever text it already had, and nothing
            ' would be reported. Raising the bound above 11 would add lookups whose results no If
            ' uses.
            If i = 11 Then Form1.Ign1Tps1Angle12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 0b repeats the 0a loop for the second ignition map in the first throttle band. The
        ' For statement resets i to 0. When the previous loop ended, i held 12, one past its
        ' bound, and no code reads it in between.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "0b:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign2Tps1Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign2Tps1Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign2Tps1Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign2Tps1Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign2Tps1Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign2Tps1Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign2Tps1Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign2Tps1Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign2Tps1Angle9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign2Tps1Angle10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign2Tps1Angle11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign2Tps1Angle12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 0c moves to the second throttle band for ignition map 1. The six angle loops
        ' together make 6 × 12 = 72 position lookups, 72 length lookups and 72 control writes.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "0c:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign1Tps2Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign1Tps2Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign1Tps2Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign1Tps2Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign1Tps2Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign1Tps2Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign1Tps2Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign1Tps2Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign1Tps2Angle9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign1Tps2Angle10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign1Tps2Angle11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign1Tps2Angle12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 0d covers the second band for ignition map 2. This loop matches the others except
        ' for the tag string and the Ign2Tps2 control prefix. A change to the width or layout of
        ' one angle table therefore has to be copied into all six loops by hand.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "0d:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign2Tps2Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign2Tps2Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign2Tps2Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign2Tps2Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign2Tps2Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign2Tps2Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign2Tps2Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign2Tps2Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign2Tps2Angle9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign2Tps2Angle10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign2Tps2Angle11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign2Tps2Angle12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 0e starts the third throttle band with ignition map 1 and fills Ign1Tps3Angle1 to
        ' Ign1Tps3Angle12 from indexes 0 to 11.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "0e:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign1Tps3Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign1Tps3Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign1Tps3Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign1Tps3Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign1Tps3Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign1Tps3Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign1Tps3Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign1Tps3Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign1Tps3Angle9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign1Tps3Angle10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign1Tps3Angle11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign1Tps3Angle12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 0f closes the angle tables with ignition map 2 in the third band. Once this loop
        ' finishes, every angle control of both maps in all three bands has been written, provided
        ' no Substring threw along the way.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "0f:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign2Tps3Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign2Tps3Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign2Tps3Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign2Tps3Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign2Tps3Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign2Tps3Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign2Tps3Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign2Tps3Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign2Tps3Angle9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign2Tps3Angle10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign2Tps3Angle11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign2Tps3Angle12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tags 10 to 15 are the rpm tables, with the same interleaving as the angle tables. Each
        ' one fills the controls that share a name with the angle table six tags earlier. For
        ' example, 10 fills Ign1Tps1Rpm to go with 0a's Ign1Tps1Angle, and 15 fills Ign2Tps3Rpm to
        ' go with 0f's Ign2Tps3Angle.
        For i = 0 To 11
            ' The rpm tables use the same index for the same column as the angle tables. For
            ' example, index 4 of tag 10 fills Ign1Tps1Rpm5, and index 4 of tag 0a filled
            ' Ign1Tps1Angle5. The fifth rpm entry and the fifth angle entry of that table
            ' therefore come from the same position under their two tags.
            dataPosition_tmp = GetDataPosition(avrDataString, "10:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign1Tps1Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign1Tps1Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign1Tps1Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign1Tps1Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign1Tps1Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign1Tps1Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign1Tps1Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign1Tps1Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign1Tps1Rpm9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign1Tps1Rpm10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign1Tps1Rpm11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign1Tps1Rpm12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 11 pairs with tag 0b and fills the Ign2Tps1Rpm controls, using the same
        ' index-to-number rule as the angle loops.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "11:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign2Tps1Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign2Tps1Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign2Tps1Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign2Tps1Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign2Tps1Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign2Tps1Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign2Tps1Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign2Tps1Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign2Tps1Rpm9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign2Tps1Rpm10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign2Tps1Rpm11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign2Tps1Rpm12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 12 pairs with tag 0c. This sub always requests all twelve indexes, whatever the
        ' source text holds under the tag. What the lookups return for an index with no value is
        ' decided inside GetDataPosition and GetDataLength. Here, only a span that runs past the
        ' end of the string stops the sub.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "12:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign1Tps2Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign1Tps2Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign1Tps2Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign1Tps2Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign1Tps2Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign1Tps2Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign1Tps2Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign1Tps2Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign1Tps2Rpm9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign1Tps2Rpm10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign1Tps2Rpm11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign1Tps2Rpm12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 13 pairs with tag 0d, the second band of ignition map 2, and fills Ign2Tps2Rpm1 to
        ' Ign2Tps2Rpm12.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "13:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign2Tps2Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign2Tps2Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign2Tps2Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign2Tps2Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign2Tps2Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign2Tps2Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign2Tps2Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign2Tps2Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign2Tps2Rpm9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign2Tps2Rpm10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign2Tps2Rpm11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign2Tps2Rpm12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 14 pairs with tag 0e, and tag 15 below pairs with 0f. The six rpm loops add another
        ' 72 lookups, so the ignition tables fill 144 controls in all.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "14:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign1Tps3Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign1Tps3Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign1Tps3Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign1Tps3Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign1Tps3Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign1Tps3Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign1Tps3Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign1Tps3Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign1Tps3Rpm9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign1Tps3Rpm10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign1Tps3Rpm11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign1Tps3Rpm12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 15 is the last twelve-wide table in the sub. The remaining tables are eight wide,
        ' except tag 30, which holds five values.
        For i = 0 To 11
            dataPosition_tmp = GetDataPosition(avrDataString, "15:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Ign2Tps3Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Ign2Tps3Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Ign2Tps3Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Ign2Tps3Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Ign2Tps3Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Ign2Tps3Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Ign2Tps3Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Ign2Tps3Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 8 Then Form1.Ign2Tps3Rpm9.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 9 Then Form1.Ign2Tps3Rpm10.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 10 Then Form1.Ign2Tps3Rpm11.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 11 Then Form1.Ign2Tps3Rpm12.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' One tag carries two values here. Index 0 fills IgnMap1Points and index 1 fills
        ' IgnMap2Points. Swapping the indexes swaps the two fields silently, since both are plain
        ' text.
        dataPosition_tmp = GetDataPosition(avrDataString, "16:", 0) 'x map ignition 1 points
        ' Each of the two values under tag 16 is located separately from the tag, with its own
        ' position and length. The second lookup does not rely on where the first value ended, so
        ' their order in the code does not affect what either one reads.
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.IgnMap1Points.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "16:", 1) 'x map ignition 2 points
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        ' IgnMap2Points is filled after IgnMap1Points. If the first Substring throws, this control
        ' keeps its old text and the rest of the sub is skipped.
        Form1.IgnMap2Points.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Of the 310 values read in this sub, seven go through CBool into a Checked property. The
        ' other 303 are copied as text. Tag 17 is the first of those seven.
        dataPosition_tmp = GetDataPosition(avrDataString, "17:", 0) 'is tps enable
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        ' CBool on a string accepts "True" or "False" or a number. "0" gives False and any other
        ' number gives True, so "1" checks the box. An empty or non-numeric value throws
        ' InvalidCastException and ends the sub before the data error check. The same rule applies
        ' to SmartShift, TctMode, IgnMapSw, DutySolenoidEnable, PowerUpTest and PvMapSw.
        Form1.TpsEnable.Checked = CBool(avrDataString.Substring(dataPosition_tmp, dataLength_tmp))
        ' The tps close and open readings come from two separate single-value tags, 18 and 19. The
        ' power jet thresholds, by contrast, share one tag per jet.
        dataPosition_tmp = GetDataPosition(avrDataString, "18:", 0) 'tps close
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        ' The close value is written before the open value. A change handler on either control
        ' that compares the two can see the new close value next to the old open value until the
        ' next block runs.
        Form1.TpsClose.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "19:", 0) 'tps open
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.TpsOpen.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' The solenoid and pv tables are eight values wide, not twelve. The loop bound alone
        ' decides how many values are requested, so any values under the tag past index 7 are
        ' never read.
        For i = 0 To 7
            ' Tags 1a to 1c fill the SolTps1Rpm to SolTps3Rpm grids, and tags 1d to 1f fill the
            ' SolTps1Angle to SolTps3Angle grids. There is one tag per table, in solenoid order
            ' within each group.
            dataPosition_tmp = GetDataPosition(avrDataString, "1a:", i) 'solenoid 1 times grid configuration
            ' Each solenoid table takes eight lookups, so tags 1a to 1f cost 6 × 8 = 48 lookups in
            ' all. Index 0 of tag 1a fills SolTps1Rpm1.
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.SolTps1Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.SolTps1Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.SolTps1Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.SolTps1Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.SolTps1Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.SolTps1Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.SolTps1Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            ' SolTps1Rpm8 takes index 7, on the last pass of the loop. No If in these eight-wide
            ' loops tests for a higher index.
            If i = 7 Then Form1.SolTps1Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 1b fills the SolTps2Rpm controls using the same index-to-number rule as tag 1a.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "1b:", i) 'solenoid 2 times grid configuration
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.SolTps2Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.SolTps2Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.SolTps2Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.SolTps2Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.SolTps2Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.SolTps2Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.SolTps2Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.SolTps2Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 1c is the last of the three solenoid rpm grids. Its matching angle table is tag 1f,
        ' three tags later.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "1c:", i) 'solenoid 3 times grid configuration
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.SolTps3Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.SolTps3Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.SolTps3Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.SolTps3Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.SolTps3Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.SolTps3Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.SolTps3Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.SolTps3Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' The rpm and angle tables of the same solenoid are three tags apart: 1a pairs with 1d, 1b
        ' with 1e, and 1c with 1f. For example, index 2 of tag 1d fills SolTps1Angle3, the same
        ' column as SolTps1Rpm3, which came from index 2 of tag 1a.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "1d:", i) 'solenoid 1 angles
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.SolTps1Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.SolTps1Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.SolTps1Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.SolTps1Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.SolTps1Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.SolTps1Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.SolTps1Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.SolTps1Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 1e fills SolTps2Angle1 to SolTps2Angle8 from indexes 0 to 7.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "1e:", i) 'solenoid 2 angles
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.SolTps2Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.SolTps2Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.SolTps2Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.SolTps2Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.SolTps2Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.SolTps2Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.SolTps2Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.SolTps2Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 1f is the last solenoid table. After it, the sub reads fields without a loop until
        ' tag 30.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "1f:", i) 'solenoid 3 angles
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.SolTps3Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.SolTps3Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.SolTps3Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.SolTps3Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.SolTps3Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.SolTps3Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.SolTps3Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.SolTps3Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tags 20 to 27 each carry a single value, so each one is read at index 0 only.
        dataPosition_tmp = GetDataPosition(avrDataString, "20:", 0) 'shift light rpm
        ' ShiftLight and ShiftKillTime, from tags 20 and 21, are copied as text with no range or
        ' format check.
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.ShiftLight.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "21:", 0) 'shift kill ignition time
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.ShiftKillTime.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' On a WinForms CheckBox, setting Checked raises CheckedChanged only when the value
        ' actually changes. A handler on SmartShift therefore runs here only if the flag read from
        ' the unit differs from the box's current state, and it runs before the fields below are
        ' filled.
        dataPosition_tmp = GetDataPosition(avrDataString, "22:", 0) 'is smart shift enable
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.SmartShift.Checked = CBool(avrDataString.Substring(dataPosition_tmp, dataLength_tmp))
        dataPosition_tmp = GetDataPosition(avrDataString, "23:", 0) 'is tct enable
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.TctMode.Checked = CBool(avrDataString.Substring(dataPosition_tmp, dataLength_tmp))
        ' Tag 24 drives IgnMapSw. It is read independently of tag 3b, which drives the separate
        ' PvMapSw box at the end of the sub.
        dataPosition_tmp = GetDataPosition(avrDataString, "24:", 0) 'is ignition map sw enabled
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.IgnMapSw.Checked = CBool(avrDataString.Substring(dataPosition_tmp, dataLength_tmp))
        ' Advance, Advance1 and Advance2 come from three separate tags, 25, 26 and 27, each read
        ' at index 0. The power jet values below are instead read from several indexes under one
        ' tag.
        dataPosition_tmp = GetDataPosition(avrDataString, "25:", 0) 'advance
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.Advance.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "26:", 0) 'advance 1
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.Advance1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "27:", 0) 'advance 2
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.Advance2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Tag 28 holds four values in a fixed order: on rpm at index 0, off rpm at 1, on tps at 2
        ' and off tps at 3. Tag 29 uses the same order for power jet 2. Changing the order on one
        ' side only crosses the rpm and tps thresholds without raising any error.
        dataPosition_tmp = GetDataPosition(avrDataString, "28:", 0) 'powerjet 1
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PowerJet1OnRpm.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Each of the four indexes under tag 28 is located afresh from the tag, so the four
        ' lookups do not depend on each other's results. A bad span at one index stops the sub at
        ' that control. The controls before it keep their new values.
        dataPosition_tmp = GetDataPosition(avrDataString, "28:", 1)
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PowerJet1OffRpm.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "28:", 2)
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PowerJet1OnTps.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "28:", 3)
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PowerJet1OffTps.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Tag 29 repeats the four lookups for power jet 2. Together, tags 28 and 29 fill eight
        ' controls from two tags.
        dataPosition_tmp = GetDataPosition(avrDataString, "29:", 0) 'powerjet 2
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PowerJet2OnRpm.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "29:", 1)
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PowerJet2OffRpm.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "29:", 2)
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PowerJet2OnTps.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "29:", 3)
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PowerJet2OffTps.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' Tag 2a is a flag and goes through CBool like the other flags. Tags 2b to 2e, which
        ' follow, are copied as text.
        dataPosition_tmp = GetDataPosition(avrDataString, "2a:", 0) 'is duty solenoid enable
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.DutySolenoidEnable.Checked = CBool(avrDataString.Substring(dataPosition_tmp, dataLength_tmp))
        ' PvMap from tag 2b is a single value, separate from the five per-map point counts under
        ' tag 30.
        dataPosition_tmp = GetDataPosition(avrDataString, "2b:", 0) 'pv map
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PvMap.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' The close position is written before the open position, the same order as the tps pair
        ' from tags 18 and 19.
        dataPosition_tmp = GetDataPosition(avrDataString, "2c:", 0) 'pv close position
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PvClosePosition.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "2d:", 0) 'pv open position
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PvOpenPosition.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        ' PvDeviation receives the text of tag 2e unchanged. No unit or symbol is added or removed
        ' here.
        dataPosition_tmp = GetDataPosition(avrDataString, "2e:", 0) 'pv deviation percentage
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PvDeviation.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        dataPosition_tmp = GetDataPosition(avrDataString, "2f:", 0) 'is pv opens at power up enable
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        Form1.PowerUpTest.Checked = CBool(avrDataString.Substring(dataPosition_tmp, dataLength_tmp))
        ' Tag 30 holds five values, one per pv map, filling PvMap1Points to PvMap5Points. That is
        ' why this loop stops at 4, unlike the eight-entry tables around it.
        For i = 0 To 4
            ' This loop makes five lookups, against eight in each of the ten pv table loops that
            ' follow. With i running from 0 to 4, PvMap1Points takes index 0 and PvMap5Points
            ' takes index 4.
            dataPosition_tmp = GetDataPosition(avrDataString, "30:", i)
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.PvMap1Points.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.PvMap2Points.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.PvMap3Points.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.PvMap4Points.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.PvMap5Points.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tags 31 to 35 fill the angle tables of pv maps 1 to 5. Tags 36 to 3a fill the matching
        ' rpm tables. A map's angle tag and rpm tag are five apart: 31 goes with 36, and 35 goes
        ' with 3a.
        For i = 0 To 7
            ' The pv tables account for 10 × 8 = 80 lookups, the largest group in the sub. Index 0
            ' of tag 31 fills Pv1Angle1.
            dataPosition_tmp = GetDataPosition(avrDataString, "31:", i) 'pv 1 angles
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv1Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv1Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv1Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv1Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv1Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv1Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv1Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv1Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 32 fills the Pv2Angle controls. Its matching rpm table is tag 37.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "32:", i) 'pv 2 angles
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv2Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv2Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv2Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv2Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv2Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv2Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv2Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv2Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 33 fills the Pv3Angle controls and pairs with tag 38.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "33:", i) 'pv 3 angles
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv3Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv3Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv3Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv3Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv3Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv3Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv3Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv3Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 34 fills the Pv4Angle controls and pairs with tag 39.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "34:", i) 'pv 4 angles
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv4Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv4Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv4Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv4Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv4Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv4Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv4Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv4Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 35 is the last pv angle table and pairs with tag 3a.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "35:", i) 'pv 5 angles
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv5Angle1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv5Angle2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv5Angle3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv5Angle4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv5Angle5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv5Angle6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv5Angle7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv5Angle8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        For i = 0 To 7
            ' The pv rpm tables follow the same index rule as the pv angle tables. For example,
            ' index 5 of tag 36 fills Pv1Rpm6, the same column as Pv1Angle6 from index 5 of tag
            ' 31.
            dataPosition_tmp = GetDataPosition(avrDataString, "36:", i) 'pv 1 times grid configuration
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv1Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv1Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv1Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv1Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv1Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv1Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv1Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv1Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 37 fills the Pv2Rpm controls and pairs with tag 32.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "37:", i) 'pv 2 times grid configuration
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv2Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv2Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv2Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv2Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv2Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv2Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv2Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv2Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 38 fills the Pv3Rpm controls and pairs with tag 33.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "38:", i) 'pv 3 times grid configuration
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv3Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv3Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv3Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv3Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv3Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv3Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv3Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv3Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' Tag 39 fills the Pv4Rpm controls and pairs with tag 34.
        For i = 0 To 7
            dataPosition_tmp = GetDataPosition(avrDataString, "39:", i) 'pv 4 times grid configuration
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv4Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv4Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv4Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv4Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv4Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv4Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv4Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv4Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        For i = 0 To 7
            ' Tag 3a is the last loop in the sub. Once it finishes, 309 of the 310 values have
            ' been read, and only the PvMapSw flag from tag 3b remains.
            dataPosition_tmp = GetDataPosition(avrDataString, "3a:", i) 'pv 5times grid configuration
            dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
            If i = 0 Then Form1.Pv5Rpm1.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 1 Then Form1.Pv5Rpm2.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 2 Then Form1.Pv5Rpm3.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 3 Then Form1.Pv5Rpm4.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 4 Then Form1.Pv5Rpm5.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 5 Then Form1.Pv5Rpm6.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 6 Then Form1.Pv5Rpm7.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
            If i = 7 Then Form1.Pv5Rpm8.Text = avrDataString.Substring(dataPosition_tmp, dataLength_tmp)
        Next
        ' This is the last field read. Every tag from 05 to 3b is requested at least once in this
        ' sub, with none skipped.
        dataPosition_tmp = GetDataPosition(avrDataString, "3b:", 0) 'is pv map switch enable
        dataLength_tmp = GetDataLength(avrDataString, dataPosition_tmp)
        ' PvMapSw is the seventh and last Checked value filled through CBool. If this conversion
        ' throws, every other control already holds its new value, but the data error check below
        ' never runs.
        Form1.PvMapSw.Checked = CBool(avrDataString.Substring(dataPosition_tmp, dataLength_tmp))


        ' The warning only appears after every control has been written. The form therefore
        ' already shows whatever was parsed, and no field is cleared or marked to show which value
        ' was bad.
        If dataError = 1 Then
            ' MsgBox is modal and blocks until the user presses OK, and its return value is not
            ' used. The test above is an equality check, so only a flag value of exactly 1 shows
            ' this message, and any other value skips it.
            MsgBox("Data error!", MsgBoxStyle.OkOnly, "Error!")
        End If

    End Sub


End Module
End Namespace
