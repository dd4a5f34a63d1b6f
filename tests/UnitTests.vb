''' <summary>
''' Read and Write of Form1, through the stand-in for the unit.
''' </summary>
Public Class UnitTests
    Implements IDisposable

    ''' <summary>
    ''' A temporary file holds the image that the unit reads and writes; each test writes a fresh
    ''' image to it and Dispose deletes it.
    ''' </summary>
    Private ReadOnly eepromPath As String = IO.Path.GetTempFileName()
    Private ReadOnly form As Form1 = My.MyProject.Forms.Form1

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        ' The path is set before the image is written and before any click, so Read and Write both
        ' use this file.
        AVRcommand_mod.unit.EepromPath = eepromPath
        IO.File.WriteAllBytes(eepromPath, ConvertTests.MakeImage())
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(eepromPath)
    End Sub

    <Fact>
    Public Sub ReadShowsTheUnit()
        form.ReadButton.PerformClick()
        Assert.Equal(300D, form.StaticAngle.Value)
        Assert.Equal(3600D, form.Ign1Tps1Rpm1.Value)
        ' Byte 393 is &HE7, which is -25 as a signed byte and is shown as -2.5.
        Assert.Equal(-2.5D, form.Advance.Value)
        Assert.True(form.TpsEnable.Checked)
        Assert.False(form.SmartShift.Checked)
    End Sub

    <Fact>
    Public Sub ReadEditWriteStoresTheEdit()
        form.ReadButton.PerformClick()
        form.RevLimit.Value = 9000
        form.WriteButton.PerformClick()
        Dim eep() As Byte = ConvertTests.MakeImage()
        ' The rev limit is stored in hundreds: byte 4 holds 4 and shows as 400, so 9000 is stored
        ' as 90.
        eep(4) = 90
        Dim stored() As Byte = IO.File.ReadAllBytes(eepromPath)
        Assert.Equal(515, stored.Length)
        For n As Integer = 0 To 514
            ' Only carried bytes are compared, because the conversion rewrites the fixed ranges.
            If ConvertTests.Carried(n) Then Assert.True(eep(n) = stored(n), "byte " & n & ": " & stored(n))
        Next
    End Sub

End Class
