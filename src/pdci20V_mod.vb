' Holds shared module-wide strings and a byte buffer.
Namespace DalveLin
Partial Module pdci20V_mod

    Public avrDataString As String
    Public dataArraySize As UInteger
    ''' <summary>
    ''' Upper bound 2048 allocates 2049 bytes, indices 0 through 2048.
    ''' </summary>
    Public dataArray(2048) As Byte
    Public avrEepDataString As String

End Module
End Namespace
