Namespace DalveLin
Module AVRcommand_mod

    ''' <summary>
    ''' The versions the unit reports, shown on rows 01 to 04 of the settings listing.
    ''' </summary>
    Public AvrDeviceVerTxt As String
    Public AvrBootVer As String
    Public AvrSoftwareVer As String
    Public AvrDataVer As String

    ''' <summary>
    ''' The unit; here the stand-in of stubs/, as there is no serial line.
    ''' </summary>
    Public unit As New Pdci20vUnit

    ''' <summary>
    ''' Asks the unit for its versions and its EEPROM dump.
    ''' </summary>
    Public Sub ReadUnit()
        AvrDeviceVerTxt = unit.DeviceVer()
        AvrBootVer = unit.BootVer()
        AvrSoftwareVer = unit.SoftwareVer()
        AvrDataVer = unit.DataVer()
        pdci20V_mod.avrEepDataString = unit.Dump()
    End Sub

    ''' <summary>
    ''' Sends dataArray(0 .. dataArraySize - 1) to the unit.
    ''' </summary>
    Public Sub WriteUnit()
        unit.Store(pdci20V_mod.dataArray, pdci20V_mod.dataArraySize)
    End Sub

End Module
End Namespace
