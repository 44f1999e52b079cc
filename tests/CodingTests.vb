''' <summary>
''' Pins each conversion helper to fixed pairs of input and output.
''' </summary>
Public Class CodingTests

    <Fact>
    Public Sub UmwandlungenWieInDenKommentaren()
        ' 'A' (65) xor 'B' (66) is 3, written as two hex digits, the same checksum the device
        ' program computes.
        Assert.Equal("03", DoChecksum("AB"))
        Assert.Equal(5, Dezimalwert("101"))
        Assert.Equal("0000 0101", Dualwert("5"))
        Assert.Equal("1.23", Filter("1.2.3a"))
        Assert.Equal("ABC", HexDumpFilter("41 42" & vbCrLf & "43"))
        ' An odd digit count gives an empty string and a message box, so Dialoge must be active to
        ' answer and record it.
        Using d As New Dialoge
            Assert.Equal("", HexDumpFilter("414"))
            Assert.Equal("Number of characters is odd. Please improve.", d.Alle)
        End Using
        Assert.Equal(65535, DezAusHexWert("-1"))
        Assert.Equal(300, DezAusHexWert("300"))
        Dim Zahl As Single
        KommazuPunkt("1,5", Zahl)
        Assert.Equal(1.5!, Zahl)
    End Sub
End Class
