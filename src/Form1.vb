Namespace DalveLin

''' <summary>
''' The editor window: one row per tag of the settings listing, its label and then its controls,
''' under the names that ShowDataString_pdci20v fills and CollectData_pdci20v reads.
''' </summary>
Public Class Form1
    Inherits Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses on ReadButton_Click and WriteButton_Click
    ''' attach. Both buttons sit at y 8, above the first settings row at rowTop 40.
    ''' </summary>
    Friend WithEvents ReadButton As New Button With {.Text = "Read", .Location = New Point(8, 8)}
    Friend WithEvents WriteButton As New Button With {.Text = "Write", .Location = New Point(90, 8)}
    ''' <summary>
    ''' Every numeric field starts with NumericUpDown's default range and no decimal places. AddRow
    ''' in the constructor sets the range and places that its row needs.
    ''' </summary>
    Friend StaticAngle As New UpDown
    Friend RevLimit As New UpDown
    Friend DelayComp As New UpDown
    Friend PulsesPerRev As New UpDown
    Friend IgnMap As New UpDown
    ''' <summary>
    ''' In a VB declaration that lists several names with As New, each name gets its own instance,
    ''' so these are twelve separate controls: columns 1 to 12 of row 0a, from left to right.
    ''' </summary>
    Friend Ign1Tps1Angle1, Ign1Tps1Angle2, Ign1Tps1Angle3, Ign1Tps1Angle4, Ign1Tps1Angle5, Ign1Tps1Angle6, Ign1Tps1Angle7, Ign1Tps1Angle8, Ign1Tps1Angle9, Ign1Tps1Angle10, Ign1Tps1Angle11, Ign1Tps1Angle12 As New UpDown
    Friend Ign2Tps1Angle1, Ign2Tps1Angle2, Ign2Tps1Angle3, Ign2Tps1Angle4, Ign2Tps1Angle5, Ign2Tps1Angle6, Ign2Tps1Angle7, Ign2Tps1Angle8, Ign2Tps1Angle9, Ign2Tps1Angle10, Ign2Tps1Angle11, Ign2Tps1Angle12 As New UpDown
    Friend Ign1Tps2Angle1, Ign1Tps2Angle2, Ign1Tps2Angle3, Ign1Tps2Angle4, Ign1Tps2Angle5, Ign1Tps2Angle6, Ign1Tps2Angle7, Ign1Tps2Angle8, Ign1Tps2Angle9, Ign1Tps2Angle10, Ign1Tps2Angle11, Ign1Tps2Angle12 As New UpDown
    Friend Ign2Tps2Angle1, Ign2Tps2Angle2, Ign2Tps2Angle3, Ign2Tps2Angle4, Ign2Tps2Angle5, Ign2Tps2Angle6, Ign2Tps2Angle7, Ign2Tps2Angle8, Ign2Tps2Angle9, Ign2Tps2Angle10, Ign2Tps2Angle11, Ign2Tps2Angle12 As New UpDown
    Friend Ign1Tps3Angle1, Ign1Tps3Angle2, Ign1Tps3Angle3, Ign1Tps3Angle4, Ign1Tps3Angle5, Ign1Tps3Angle6, Ign1Tps3Angle7, Ign1Tps3Angle8, Ign1Tps3Angle9, Ign1Tps3Angle10, Ign1Tps3Angle11, Ign1Tps3Angle12 As New UpDown
    Friend Ign2Tps3Angle1, Ign2Tps3Angle2, Ign2Tps3Angle3, Ign2Tps3Angle4, Ign2Tps3Angle5, Ign2Tps3Angle6, Ign2Tps3Angle7, Ign2Tps3Angle8, Ign2Tps3Angle9, Ign2Tps3Angle10, Ign2Tps3Angle11, Ign2Tps3Angle12 As New UpDown
    ''' <summary>
    ''' Rows 10 to 15 get 0 to 25500 with no decimals in the constructor, unlike the angle rows,
    ''' which have one decimal place.
    ''' </summary>
    Friend Ign1Tps1Rpm1, Ign1Tps1Rpm2, Ign1Tps1Rpm3, Ign1Tps1Rpm4, Ign1Tps1Rpm5, Ign1Tps1Rpm6, Ign1Tps1Rpm7, Ign1Tps1Rpm8, Ign1Tps1Rpm9, Ign1Tps1Rpm10, Ign1Tps1Rpm11, Ign1Tps1Rpm12 As New UpDown
    Friend Ign2Tps1Rpm1, Ign2Tps1Rpm2, Ign2Tps1Rpm3, Ign2Tps1Rpm4, Ign2Tps1Rpm5, Ign2Tps1Rpm6, Ign2Tps1Rpm7, Ign2Tps1Rpm8, Ign2Tps1Rpm9, Ign2Tps1Rpm10, Ign2Tps1Rpm11, Ign2Tps1Rpm12 As New UpDown
    Friend Ign1Tps2Rpm1, Ign1Tps2Rpm2, Ign1Tps2Rpm3, Ign1Tps2Rpm4, Ign1Tps2Rpm5, Ign1Tps2Rpm6, Ign1Tps2Rpm7, Ign1Tps2Rpm8, Ign1Tps2Rpm9, Ign1Tps2Rpm10, Ign1Tps2Rpm11, Ign1Tps2Rpm12 As New UpDown
    Friend Ign2Tps2Rpm1, Ign2Tps2Rpm2, Ign2Tps2Rpm3, Ign2Tps2Rpm4, Ign2Tps2Rpm5, Ign2Tps2Rpm6, Ign2Tps2Rpm7, Ign2Tps2Rpm8, Ign2Tps2Rpm9, Ign2Tps2Rpm10, Ign2Tps2Rpm11, Ign2Tps2Rpm12 As New UpDown
    Friend Ign1Tps3Rpm1, Ign1Tps3Rpm2, Ign1Tps3Rpm3, Ign1Tps3Rpm4, Ign1Tps3Rpm5, Ign1Tps3Rpm6, Ign1Tps3Rpm7, Ign1Tps3Rpm8, Ign1Tps3Rpm9, Ign1Tps3Rpm10, Ign1Tps3Rpm11, Ign1Tps3Rpm12 As New UpDown
    Friend Ign2Tps3Rpm1, Ign2Tps3Rpm2, Ign2Tps3Rpm3, Ign2Tps3Rpm4, Ign2Tps3Rpm5, Ign2Tps3Rpm6, Ign2Tps3Rpm7, Ign2Tps3Rpm8, Ign2Tps3Rpm9, Ign2Tps3Rpm10, Ign2Tps3Rpm11, Ign2Tps3Rpm12 As New UpDown
    ''' <summary>
    ''' These are two counts, one per ignition map, and they are shown side by side on row 16.
    ''' </summary>
    Friend IgnMap1Points, IgnMap2Points As New UpDown
    ''' <summary>
    ''' CheckBoxes go through AddRow only to be placed. The range and places arguments given with
    ''' them are never applied.
    ''' </summary>
    Friend TpsEnable As New CheckBox
    Friend TpsClose As New UpDown
    Friend TpsOpen As New UpDown
    ''' <summary>
    ''' The duty solenoid and pv tables have eight columns rather than twelve, so their rows end at
    ''' 210 + 7 * 75 + 72 = 807 pixels.
    ''' </summary>
    Friend SolTps1Rpm1, SolTps1Rpm2, SolTps1Rpm3, SolTps1Rpm4, SolTps1Rpm5, SolTps1Rpm6, SolTps1Rpm7, SolTps1Rpm8 As New UpDown
    Friend SolTps2Rpm1, SolTps2Rpm2, SolTps2Rpm3, SolTps2Rpm4, SolTps2Rpm5, SolTps2Rpm6, SolTps2Rpm7, SolTps2Rpm8 As New UpDown
    Friend SolTps3Rpm1, SolTps3Rpm2, SolTps3Rpm3, SolTps3Rpm4, SolTps3Rpm5, SolTps3Rpm6, SolTps3Rpm7, SolTps3Rpm8 As New UpDown
    Friend SolTps1Angle1, SolTps1Angle2, SolTps1Angle3, SolTps1Angle4, SolTps1Angle5, SolTps1Angle6, SolTps1Angle7, SolTps1Angle8 As New UpDown
    Friend SolTps2Angle1, SolTps2Angle2, SolTps2Angle3, SolTps2Angle4, SolTps2Angle5, SolTps2Angle6, SolTps2Angle7, SolTps2Angle8 As New UpDown
    Friend SolTps3Angle1, SolTps3Angle2, SolTps3Angle3, SolTps3Angle4, SolTps3Angle5, SolTps3Angle6, SolTps3Angle7, SolTps3Angle8 As New UpDown
    Friend ShiftLight As New UpDown
    Friend ShiftKillTime As New UpDown
    Friend SmartShift As New CheckBox
    Friend TctMode As New CheckBox
    Friend IgnMapSw As New CheckBox
    Friend Advance As New UpDown
    Friend Advance1 As New UpDown
    Friend Advance2 As New UpDown
    ''' <summary>
    ''' All four go in one row in this order: on rpm, off rpm, on TPS, off TPS. That is the column
    ''' order CollectData_pdci20v writes for key 28.
    ''' </summary>
    Friend PowerJet1OnRpm, PowerJet1OffRpm, PowerJet1OnTps, PowerJet1OffTps As New UpDown
    Friend PowerJet2OnRpm, PowerJet2OffRpm, PowerJet2OnTps, PowerJet2OffTps As New UpDown
    Friend DutySolenoidEnable As New CheckBox
    Friend PvMap As New UpDown
    Friend PvClosePosition As New UpDown
    Friend PvOpenPosition As New UpDown
    Friend PvDeviation As New UpDown
    Friend PowerUpTest As New CheckBox
    ''' <summary>
    ''' These are five counts, one per pv map, shown side by side on row 30.
    ''' </summary>
    Friend PvMap1Points, PvMap2Points, PvMap3Points, PvMap4Points, PvMap5Points As New UpDown
    Friend Pv1Angle1, Pv1Angle2, Pv1Angle3, Pv1Angle4, Pv1Angle5, Pv1Angle6, Pv1Angle7, Pv1Angle8 As New UpDown
    Friend Pv2Angle1, Pv2Angle2, Pv2Angle3, Pv2Angle4, Pv2Angle5, Pv2Angle6, Pv2Angle7, Pv2Angle8 As New UpDown
    Friend Pv3Angle1, Pv3Angle2, Pv3Angle3, Pv3Angle4, Pv3Angle5, Pv3Angle6, Pv3Angle7, Pv3Angle8 As New UpDown
    Friend Pv4Angle1, Pv4Angle2, Pv4Angle3, Pv4Angle4, Pv4Angle5, Pv4Angle6, Pv4Angle7, Pv4Angle8 As New UpDown
    Friend Pv5Angle1, Pv5Angle2, Pv5Angle3, Pv5Angle4, Pv5Angle5, Pv5Angle6, Pv5Angle7, Pv5Angle8 As New UpDown
    Friend Pv1Rpm1, Pv1Rpm2, Pv1Rpm3, Pv1Rpm4, Pv1Rpm5, Pv1Rpm6, Pv1Rpm7, Pv1Rpm8 As New UpDown
    Friend Pv2Rpm1, Pv2Rpm2, Pv2Rpm3, Pv2Rpm4, Pv2Rpm5, Pv2Rpm6, Pv2Rpm7, Pv2Rpm8 As New UpDown
    Friend Pv3Rpm1, Pv3Rpm2, Pv3Rpm3, Pv3Rpm4, Pv3Rpm5, Pv3Rpm6, Pv3Rpm7, Pv3Rpm8 As New UpDown
    Friend Pv4Rpm1, Pv4Rpm2, Pv4Rpm3, Pv4Rpm4, Pv4Rpm5, Pv4Rpm6, Pv4Rpm7, Pv4Rpm8 As New UpDown
    Friend Pv5Rpm1, Pv5Rpm2, Pv5Rpm3, Pv5Rpm4, Pv5Rpm5, Pv5Rpm6, Pv5Rpm7, Pv5Rpm8 As New UpDown
    Friend PvMapSw As New CheckBox

    ' Where the next row is laid.
    Private rowTop As Integer = 40

    ''' <summary>
    ''' Rows are laid in the order of the AddRow calls, each 26 pixels below the last. With 55 rows
    ''' from 05 to 3b, the last row starts at 40 + 54 * 26 = 1444 pixels, well past the 720-pixel
    ''' client height, so AutoScroll is what lets the window reach them.
    ''' </summary>
    Public Sub New()
        Text = "PDCI-20V settings"
        AutoScroll = True
        ClientSize = New Size(1140, 720)
        Controls.Add(ReadButton)
        Controls.Add(WriteButton)
        ' One decimal place with a maximum of 6553.5 allows 65535 steps of 0.1 above zero.
        AddRow("05: static angle", 0, 6553.5D, 1, StaticAngle)
        AddRow("06: rev limit", 0, 25500, 0, RevLimit)
        AddRow("07: delay comp", 0, 2550, 0, DelayComp)
        AddRow("08: pulse per rev", 0, 255, 0, PulsesPerRev)
        AddRow("09: ign setting nr", 0, 255, 0, IgnMap)
        ' Rows 0a to 0f share one setup: twelve angle boxes from 0 to 6553.5 with one decimal. For
        ' each TPS band, the table for switch #2 comes right after the one for switch #1.
        AddRow("0a: ign angle #1 TPS 0-33%", 0, 6553.5D, 1, Ign1Tps1Angle1, Ign1Tps1Angle2, Ign1Tps1Angle3, Ign1Tps1Angle4, Ign1Tps1Angle5, Ign1Tps1Angle6, Ign1Tps1Angle7, Ign1Tps1Angle8, Ign1Tps1Angle9, Ign1Tps1Angle10, Ign1Tps1Angle11, Ign1Tps1Angle12)
        AddRow("0b: ign angle #2 TPS 0-33%", 0, 6553.5D, 1, Ign2Tps1Angle1, Ign2Tps1Angle2, Ign2Tps1Angle3, Ign2Tps1Angle4, Ign2Tps1Angle5, Ign2Tps1Angle6, Ign2Tps1Angle7, Ign2Tps1Angle8, Ign2Tps1Angle9, Ign2Tps1Angle10, Ign2Tps1Angle11, Ign2Tps1Angle12)
        AddRow("0c: ign angle #1 TPS 66%", 0, 6553.5D, 1, Ign1Tps2Angle1, Ign1Tps2Angle2, Ign1Tps2Angle3, Ign1Tps2Angle4, Ign1Tps2Angle5, Ign1Tps2Angle6, Ign1Tps2Angle7, Ign1Tps2Angle8, Ign1Tps2Angle9, Ign1Tps2Angle10, Ign1Tps2Angle11, Ign1Tps2Angle12)
        AddRow("0d: ign angle #2 TPS 66%", 0, 6553.5D, 1, Ign2Tps2Angle1, Ign2Tps2Angle2, Ign2Tps2Angle3, Ign2Tps2Angle4, Ign2Tps2Angle5, Ign2Tps2Angle6, Ign2Tps2Angle7, Ign2Tps2Angle8, Ign2Tps2Angle9, Ign2Tps2Angle10, Ign2Tps2Angle11, Ign2Tps2Angle12)
        AddRow("0e: ign angle #1 TPS 100%", 0, 6553.5D, 1, Ign1Tps3Angle1, Ign1Tps3Angle2, Ign1Tps3Angle3, Ign1Tps3Angle4, Ign1Tps3Angle5, Ign1Tps3Angle6, Ign1Tps3Angle7, Ign1Tps3Angle8, Ign1Tps3Angle9, Ign1Tps3Angle10, Ign1Tps3Angle11, Ign1Tps3Angle12)
        AddRow("0f: ign angle #2 TPS 100%", 0, 6553.5D, 1, Ign2Tps3Angle1, Ign2Tps3Angle2, Ign2Tps3Angle3, Ign2Tps3Angle4, Ign2Tps3Angle5, Ign2Tps3Angle6, Ign2Tps3Angle7, Ign2Tps3Angle8, Ign2Tps3Angle9, Ign2Tps3Angle10, Ign2Tps3Angle11, Ign2Tps3Angle12)
        AddRow("10: ign rev #1 TPS 0-33%", 0, 25500, 0, Ign1Tps1Rpm1, Ign1Tps1Rpm2, Ign1Tps1Rpm3, Ign1Tps1Rpm4, Ign1Tps1Rpm5, Ign1Tps1Rpm6, Ign1Tps1Rpm7, Ign1Tps1Rpm8, Ign1Tps1Rpm9, Ign1Tps1Rpm10, Ign1Tps1Rpm11, Ign1Tps1Rpm12)
        AddRow("11: ign rev #2 TPS 0-33%", 0, 25500, 0, Ign2Tps1Rpm1, Ign2Tps1Rpm2, Ign2Tps1Rpm3, Ign2Tps1Rpm4, Ign2Tps1Rpm5, Ign2Tps1Rpm6, Ign2Tps1Rpm7, Ign2Tps1Rpm8, Ign2Tps1Rpm9, Ign2Tps1Rpm10, Ign2Tps1Rpm11, Ign2Tps1Rpm12)
        AddRow("12: ign rev #1 TPS 66%", 0, 25500, 0, Ign1Tps2Rpm1, Ign1Tps2Rpm2, Ign1Tps2Rpm3, Ign1Tps2Rpm4, Ign1Tps2Rpm5, Ign1Tps2Rpm6, Ign1Tps2Rpm7, Ign1Tps2Rpm8, Ign1Tps2Rpm9, Ign1Tps2Rpm10, Ign1Tps2Rpm11, Ign1Tps2Rpm12)
        AddRow("13: ign rev #2 TPS 66%", 0, 25500, 0, Ign2Tps2Rpm1, Ign2Tps2Rpm2, Ign2Tps2Rpm3, Ign2Tps2Rpm4, Ign2Tps2Rpm5, Ign2Tps2Rpm6, Ign2Tps2Rpm7, Ign2Tps2Rpm8, Ign2Tps2Rpm9, Ign2Tps2Rpm10, Ign2Tps2Rpm11, Ign2Tps2Rpm12)
        AddRow("14: ign rev #1 TPS 100%", 0, 25500, 0, Ign1Tps3Rpm1, Ign1Tps3Rpm2, Ign1Tps3Rpm3, Ign1Tps3Rpm4, Ign1Tps3Rpm5, Ign1Tps3Rpm6, Ign1Tps3Rpm7, Ign1Tps3Rpm8, Ign1Tps3Rpm9, Ign1Tps3Rpm10, Ign1Tps3Rpm11, Ign1Tps3Rpm12)
        AddRow("15: ign rev #2 TPS 100%", 0, 25500, 0, Ign2Tps3Rpm1, Ign2Tps3Rpm2, Ign2Tps3Rpm3, Ign2Tps3Rpm4, Ign2Tps3Rpm5, Ign2Tps3Rpm6, Ign2Tps3Rpm7, Ign2Tps3Rpm8, Ign2Tps3Rpm9, Ign2Tps3Rpm10, Ign2Tps3Rpm11, Ign2Tps3Rpm12)
        AddRow("16: nr ign points", 0, 255, 0, IgnMap1Points, IgnMap2Points)
        ' The zeros are placeholders, because AddRow ignores range and places for a CheckBox.
        AddRow("17: enable TPS", 0, 0, 0, TpsEnable)
        AddRow("18: TPS close", 0, 65535, 0, TpsClose)
        AddRow("19: TPS open", 0, 65535, 0, TpsOpen)
        ' Rows 1a to 1c take rpm values up to 25500, like the ignition rpm rows. Rows 1d to 1f
        ' below are limited to 0 to 255.
        AddRow("1a: duty sol rev TPS 0-33%", 0, 25500, 0, SolTps1Rpm1, SolTps1Rpm2, SolTps1Rpm3, SolTps1Rpm4, SolTps1Rpm5, SolTps1Rpm6, SolTps1Rpm7, SolTps1Rpm8)
        AddRow("1b: duty sol rev TPS 34-66%", 0, 25500, 0, SolTps2Rpm1, SolTps2Rpm2, SolTps2Rpm3, SolTps2Rpm4, SolTps2Rpm5, SolTps2Rpm6, SolTps2Rpm7, SolTps2Rpm8)
        AddRow("1c: duty sol rev TPS 67-100%", 0, 25500, 0, SolTps3Rpm1, SolTps3Rpm2, SolTps3Rpm3, SolTps3Rpm4, SolTps3Rpm5, SolTps3Rpm6, SolTps3Rpm7, SolTps3Rpm8)
        AddRow("1d: duty sol power TPS 0-33%", 0, 255, 0, SolTps1Angle1, SolTps1Angle2, SolTps1Angle3, SolTps1Angle4, SolTps1Angle5, SolTps1Angle6, SolTps1Angle7, SolTps1Angle8)
        AddRow("1e: duty sol power TPS 34-66%", 0, 255, 0, SolTps2Angle1, SolTps2Angle2, SolTps2Angle3, SolTps2Angle4, SolTps2Angle5, SolTps2Angle6, SolTps2Angle7, SolTps2Angle8)
        AddRow("1f: duty sol power TPS 67-100%", 0, 255, 0, SolTps3Angle1, SolTps3Angle2, SolTps3Angle3, SolTps3Angle4, SolTps3Angle5, SolTps3Angle6, SolTps3Angle7, SolTps3Angle8)
        AddRow("20: shift light", 0, 25500, 0, ShiftLight)
        AddRow("21: kill time", 0, 255, 0, ShiftKillTime)
        AddRow("22: smart shift", 0, 0, 0, SmartShift)
        AddRow("23: TCT mode", 0, 0, 0, TctMode)
        AddRow("24: ign sw", 0, 0, 0, IgnMapSw)
        ' With one decimal, -12.8 to 12.7 is -128 to 127 tenths. That is the span of a signed byte
        ' as ConvertStrToSignedDec reads one.
        AddRow("25: advance", -12.8D, 12.7D, 1, Advance)
        AddRow("26: advance 1", -12.8D, 12.7D, 1, Advance1)
        AddRow("27: advance 2", -12.8D, 12.7D, 1, Advance2)
        AddRow("28: power jet 1", 0, 12700, 0, PowerJet1OnRpm, PowerJet1OffRpm, PowerJet1OnTps, PowerJet1OffTps)
        ' AddRow gives all four boxes 0 to 12700. The four Maximum settings below must run after
        ' this call, or AddRow would overwrite them. Minimum stays at AddRow's 0.
        AddRow("29: power jet 2", 0, 12700, 0, PowerJet2OnRpm, PowerJet2OffRpm, PowerJet2OnTps, PowerJet2OffTps)
        ' The TPS pair of each power jet is a signed byte stored raw.
        PowerJet1OnTps.Maximum = 127
        PowerJet1OffTps.Maximum = 127
        PowerJet2OnTps.Maximum = 127
        PowerJet2OffTps.Maximum = 127
        AddRow("2a: solenoid output type", 0, 0, 0, DutySolenoidEnable)
        AddRow("2b: pv setting nr", 0, 255, 0, PvMap)
        ' Close and open positions get the full 0 to 65535 range, the same as the TPS close and
        ' open rows 18 and 19.
        AddRow("2c: pv close", 0, 65535, 0, PvClosePosition)
        AddRow("2d: pv open", 0, 65535, 0, PvOpenPosition)
        AddRow("2e: pv deviation", 0, 255, 0, PvDeviation)
        AddRow("2f: pv test", 0, 0, 0, PowerUpTest)
        AddRow("30: nr pv points", 0, 255, 0, PvMap1Points, PvMap2Points, PvMap3Points, PvMap4Points, PvMap5Points)
        ' The pv angle rows hold whole numbers from 0 to 255, unlike the ignition angles, which
        ' have one decimal place.
        AddRow("31: pv angle #1", 0, 255, 0, Pv1Angle1, Pv1Angle2, Pv1Angle3, Pv1Angle4, Pv1Angle5, Pv1Angle6, Pv1Angle7, Pv1Angle8)
        AddRow("32: pv angle #2", 0, 255, 0, Pv2Angle1, Pv2Angle2, Pv2Angle3, Pv2Angle4, Pv2Angle5, Pv2Angle6, Pv2Angle7, Pv2Angle8)
        AddRow("33: pv angle #3", 0, 255, 0, Pv3Angle1, Pv3Angle2, Pv3Angle3, Pv3Angle4, Pv3Angle5, Pv3Angle6, Pv3Angle7, Pv3Angle8)
        AddRow("34: pv angle #4", 0, 255, 0, Pv4Angle1, Pv4Angle2, Pv4Angle3, Pv4Angle4, Pv4Angle5, Pv4Angle6, Pv4Angle7, Pv4Angle8)
        AddRow("35: pv angle #5", 0, 255, 0, Pv5Angle1, Pv5Angle2, Pv5Angle3, Pv5Angle4, Pv5Angle5, Pv5Angle6, Pv5Angle7, Pv5Angle8)
        AddRow("36: pv rev #1", 0, 25500, 0, Pv1Rpm1, Pv1Rpm2, Pv1Rpm3, Pv1Rpm4, Pv1Rpm5, Pv1Rpm6, Pv1Rpm7, Pv1Rpm8)
        AddRow("37: pv rev #2", 0, 25500, 0, Pv2Rpm1, Pv2Rpm2, Pv2Rpm3, Pv2Rpm4, Pv2Rpm5, Pv2Rpm6, Pv2Rpm7, Pv2Rpm8)
        AddRow("38: pv rev #3", 0, 25500, 0, Pv3Rpm1, Pv3Rpm2, Pv3Rpm3, Pv3Rpm4, Pv3Rpm5, Pv3Rpm6, Pv3Rpm7, Pv3Rpm8)
        AddRow("39: pv rev #4", 0, 25500, 0, Pv4Rpm1, Pv4Rpm2, Pv4Rpm3, Pv4Rpm4, Pv4Rpm5, Pv4Rpm6, Pv4Rpm7, Pv4Rpm8)
        AddRow("3a: pv rev #5", 0, 25500, 0, Pv5Rpm1, Pv5Rpm2, Pv5Rpm3, Pv5Rpm4, Pv5Rpm5, Pv5Rpm6, Pv5Rpm7, Pv5Rpm8)
        ' After this last call rowTop is 40 + 55 * 26 = 1470, which is where any added row would
        ' go.
        AddRow("3b: pv sw", 0, 0, 0, PvMapSw)
    End Sub

    ''' <summary>
    ''' Reads the unit and shows its settings.
    ''' </summary>
    Private Sub ReadButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReadButton.Click
        ' ReadUnit fills the version strings and avrEepDataString. The next two steps use what it
        ' fills, so they must stay after it.
        ReadUnit()
        ' The dump becomes the listing held in avrDataString, which ShowDataString_pdci20v then
        ' shows in the controls.
        avrDataString = ConvertAvrEepDataToString_pdci20v(avrEepDataString)
        ShowDataString_pdci20v()
    End Sub

    ''' <summary>
    ''' Writes the shown settings to the unit.
    ''' </summary>
    Private Sub WriteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WriteButton.Click
        ' CollectData_pdci20v replaces avrDataString entirely from the controls. Anything the last
        ' Read left there is discarded before conversion.
        CollectData_pdci20v()
        ' WriteUnit sends pdci20V_mod.dataArray and dataArraySize as they stand, so this
        ' conversion has to run before it.
        ConvertAvrStringToEepData_pdci20V(avrDataString)
        WriteUnit()
    End Sub

    ''' <summary>
    ''' Lays one row: the label, then the controls left to right. The range and the decimal places
    ''' apply to the NumericUpDowns of the row.
    ''' </summary>
    Private Sub AddRow(ByVal label As String, ByVal minimum As Decimal, ByVal maximum As Decimal, ByVal places As Integer, ByVal ParamArray boxes() As Control)
        ' The label sits 3 pixels below the boxes' top so its text lines up with theirs. Its
        ' 200-pixel width ends before the first box at 210.
        Controls.Add(New Label With {.Text = label, .Location = New Point(8, rowTop + 3), .Width = 200})
        Dim left As Integer = 210
        ' Boxes are laid in argument order, 75 pixels apart and 72 wide. For example, the fourth
        ' box of a row starts at 210 + 3 * 75 = 435.
        For Each box As Control In boxes
            ' UpDown derives from NumericUpDown, so this test is true for every UpDown. CheckBoxes
            ' skip the block and are only placed.
            If TypeOf box Is NumericUpDown Then
                ' The TypeOf check above ensures that this implicit conversion from Control
                ' succeeds.
                Dim upDown As NumericUpDown = box
                ' Minimum is set before Maximum. Every minimum here lies below the default maximum
                ' of 100, and every range includes 0, so the starting Value of 0 stays inside the
                ' range that NumericUpDown enforces.
                upDown.Minimum = minimum
                upDown.Maximum = maximum
                ' DecimalPlaces sets how many digits after the separator the box displays. With 0,
                ' an rpm entry shows whole numbers only.
                upDown.DecimalPlaces = places
            End If
            box.Location = New Point(left, rowTop)
            box.Width = 72
            Controls.Add(box)
            left += 75
        Next
        ' The next row starts 26 pixels lower. rowTop is never reset, so an AddRow call made after
        ' construction would place a row below the last one.
        rowTop += 26
    End Sub

End Class

''' <summary>
''' Form1's NumericUpDown. Mono's NumericUpDown does not mark a Text set as an edit when the set
''' before it left the validated text unchanged, so Value would keep the old number; since
''' ShowDataString_pdci20v sets Text and CollectData_pdci20v reads Value, every Text change counts
''' as an edit here.
''' </summary>
Public Class UpDown
    Inherits NumericUpDown

    ''' <summary>
    ''' This overrides the handler that runs on every change of the inner text box's text, whether
    ''' the change is typed or set in code.
    ''' </summary>
    Protected Overrides Sub OnTextBoxTextChanged(ByVal source As Object, ByVal e As EventArgs)
        MyBase.OnTextBoxTextChanged(source, e)
        ' UserEdit is raised after the base handler has run, so every change ends with the flag
        ' set. NumericUpDown then parses Text the next time Value is read, which gives
        ' CollectData_pdci20v the number that was last written into Text.
        UserEdit = True
    End Sub

End Class
End Namespace
