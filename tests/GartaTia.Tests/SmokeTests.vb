Public Class SmokeTests
    <Fact>
    Public Sub CipherRoundTrips()
        Assert.Equal("doctor1", GartaTia.ModGena.Decipher(GartaTia.ModGena.Cipher("doctor1", "lijfe"), "lijfe"))
    End Sub
End Class
