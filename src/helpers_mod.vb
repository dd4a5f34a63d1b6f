Namespace DalveLin
Module helpers_mod

    ''' <summary>
    ''' 0 while every tag asked of GetDataPosition was found. GetDataPosition sets it to 1 for a
    ''' missing tag, and ShowDataString_pdci20v clears it first and checks it at the end.
    ''' </summary>
    Public dataError As Byte

    ''' <summary>
    ''' Where value number index (0-based) of the line tagged tag (e.g. "0a:") starts in
    ''' dataString. Values follow "tag " and are separated by single spaces. A missing tag sets
    ''' dataError to 1 and gives 0.
    ''' </summary>
    Function GetDataPosition(ByVal dataString As String, ByVal tag As String, ByVal index As Integer) As UInt32
        ' A tag only counts at the start of a line, so a leading line feed stands for the first.
        Dim position As Integer = (vbLf & dataString).IndexOf(vbLf & tag & " ")
        If position < 0 Then
            dataError = 1
            Return 0
        End If
        position += tag.Length + 1
        For n As Integer = 1 To index
            position = dataString.IndexOf(" ", position) + 1
        Next
        Return position
    End Function

    ''' <summary>
    ''' The length of the value starting at position, up to the next space or line break.
    ''' </summary>
    Function GetDataLength(ByVal dataString As String, ByVal position As UInt32) As UInt32
        Dim ending As Integer = dataString.IndexOfAny(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}, position)
        If ending < 0 Then ending = dataString.Length
        Return ending - position
    End Function

    ''' <summary>
    ''' Two hex digits as 0 to 255.
    ''' </summary>
    Function ConvertStrToDec(ByVal s As String) As Integer
        Return Convert.ToByte(s, 16)
    End Function

    ''' <summary>
    ''' Four hex digits, low byte first as ConvertAvrStringToEepData_pdci20V stores 16-bit fields,
    ''' so "B80B" is 3000.
    ''' </summary>
    Function Convert16StrToDec(ByVal s As String) As Integer
        Return ConvertStrToDec(s.Substring(2, 2)) * 256 + ConvertStrToDec(s.Substring(0, 2))
    End Function

    ''' <summary>
    ''' Two hex digits as a signed byte, so "E7" is -25.
    ''' </summary>
    Function ConvertStrToSignedDec(ByVal s As String) As Integer
        Return Convert.ToSByte(s, 16)
    End Function

End Module
End Namespace
