' A plain stand-in for the PDCI-20V unit, which sits on a serial line that this machine does not
' have. It is not the unit's firmware: it keeps the unit's 515-byte EEPROM in a file and answers
' only what ReadUnit and WriteUnit of AVRcommand_mod ask.
Namespace DalveLin
Public Class Pdci20vUnit

    ''' <summary>
    ''' The file holding the EEPROM; a missing file reads as 515 zero bytes.
    ''' </summary>
    Public EepromPath As String = "pdci20v.eep"

    Private Function Eeprom() As Byte()
        If Not IO.File.Exists(EepromPath) Then Return New Byte(514) {}
        Return IO.File.ReadAllBytes(EepromPath)
    End Function

    Public Function DeviceVer() As String
        Return "PDCI-20V"
    End Function

    Public Function BootVer() As String
        Return "1.0"
    End Function

    Public Function SoftwareVer() As String
        Return "1.0"
    End Function

    ''' <summary>
    ''' EEPROM bytes 0 and 1, each as two decimal digits: "0102" for 1 and 2.
    ''' </summary>
    Public Function DataVer() As String
        Dim eep() As Byte = Eeprom()
        Return eep(0).ToString("00") & eep(1).ToString("00")
    End Function

    ''' <summary>
    ''' EEPROM bytes 2 to 514 as hex text, two digits a byte.
    ''' </summary>
    Public Function Dump() As String
        Return BitConverter.ToString(Eeprom(), 2, 513).Replace("-", "")
    End Function

    ''' <summary>
    ''' Stores the first count bytes of data as the EEPROM.
    ''' </summary>
    Public Sub Store(ByVal data() As Byte, ByVal count As Integer)
        Dim eep(count - 1) As Byte
        Array.Copy(data, eep, count)
        IO.File.WriteAllBytes(EepromPath, eep)
    End Sub

End Class
End Namespace
