Namespace DalveLin
Module AVRcommand_mod

    ''' <summary>
    ''' The versions the unit reports, shown on rows 01 to 04 of the settings listing.
    ''' </summary>
    Public AvrDeviceVerTxt As String
    Public AvrBootVer As String
    Public AvrSoftwareVer As String
    Public AvrDataVer As String

End Module
End Namespace
