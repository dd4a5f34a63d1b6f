''' <summary>
''' The dump-to-listing and listing-to-image jobs of pdci20V_mod, on an image made here.
''' </summary>
Public Class ConvertTests

    Public Sub New()
        ' The listing formats numbers with the current culture.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        AVRcommand_mod.AvrDataVer = "0001"
    End Sub

    ''' <summary>
    ''' A 515-byte image whose every field survives the listing and Form1: small bytes, flags of
    ''' 0 and 1, a 16-bit angle of 3000, a 16-bit TPS close of 4660 and a signed advance of -25.
    ''' </summary>
    Friend Shared Function MakeImage() As Byte()
        Dim eep(514) As Byte
        For n As Integer = 0 To 514
            eep(n) = n Mod 100
        Next
        For Each n As Integer In {335, 390, 391, 392, 404, 411, 514}
            eep(n) = n Mod 2
        Next
        eep(2) = &HB8 : eep(3) = &HB
        eep(336) = &H34 : eep(337) = &H12
        eep(393) = &HE7
        Return eep
    End Function

    ''' <summary>
    ''' The unit's dump of an image: bytes 2 to 514 as hex text.
    ''' </summary>
    Friend Shared Function Dump(ByVal eep() As Byte) As String
        Return BitConverter.ToString(eep, 2, 513).Replace("-", "")
    End Function

    <Fact>
    Public Sub DumpBecomesListing()
        Dim listing As String = ConvertAvrEepDataToString_pdci20v(Dump(MakeImage()))
        Assert.StartsWith("00: " & vbCrLf & "01: ", listing)
        Assert.Contains(vbCrLf & "04: 0001 <data ver>" & vbCrLf, listing)
        Assert.Contains(vbCrLf & "05: 300 <static angle>" & vbCrLf, listing)
        Assert.Contains(vbCrLf & "06: 400 <rev limit>" & vbCrLf, listing)
        Assert.Contains(vbCrLf & "10: 3600 3700 3800 3900 4000 4100 4200 4300 4400 4500 4600 4700 <ign rev #1 TPS 0-33%>" & vbCrLf, listing)
        Assert.Contains(vbCrLf & "18: 4660 <TPS close>" & vbCrLf, listing)
        Assert.Contains(vbCrLf & "25: -2.5 <advance>" & vbCrLf, listing)
        Assert.Contains(vbCrLf & "28: 9600 9700 98 99 <power jet 1>" & vbCrLf, listing)
        Assert.EndsWith(vbCrLf & "3b: 0 <pv sw>" & vbCrLf, listing)
    End Sub

    ''' <summary>
    ''' Whether the listing carries byte n of the image; the others are fixed by the conversion.
    ''' </summary>
    Friend Shared Function Carried(ByVal n As Integer) As Boolean
        For Each fixedRange As Integer() In {({8, 31}), ({80, 103}), ({152, 175}), ({224, 235}), ({260, 271}), ({296, 307}), ({332, 332}), ({412, 412}), ({418, 425}), ({466, 473})}
            If n >= fixedRange(0) AndAlso n <= fixedRange(1) Then Return False
        Next
        Return True
    End Function

    <Fact>
    Public Sub ListingBecomesImage()
        Dim eep() As Byte = MakeImage()
        dataError = 0
        ConvertAvrStringToEepData_pdci20V(ConvertAvrEepDataToString_pdci20v(Dump(eep)))
        Assert.Equal(0, CInt(dataError))
        Assert.Equal(515UI, dataArraySize)
        For n As Integer = 0 To 514
            If Carried(n) Then Assert.True(eep(n) = dataArray(n), "byte " & n)
        Next
        Assert.Equal({170, 0, 20, 5, 2, 100, 0, 100}, {dataArray(8), dataArray(9), dataArray(224), dataArray(332), dataArray(412), dataArray(418), dataArray(421), dataArray(425)}.Select(Function(b) CInt(b)))
    End Sub

    <Fact>
    Public Sub MissingTagSetsDataError()
        Dim listing As String = ConvertAvrEepDataToString_pdci20v(Dump(MakeImage()))
        dataError = 0
        dataArraySize = 0
        ' Without its last line the conversion stops at 3b, leaving the size as it was.
        Assert.ThrowsAny(Of InvalidCastException)(Sub() ConvertAvrStringToEepData_pdci20V(listing.Substring(0, listing.IndexOf("3b:"))))
        Assert.Equal(1, CInt(dataError))
        Assert.Equal(0UI, dataArraySize)
    End Sub

End Class
