''' <summary>First test: the program's own Base64 helpers (modBase64) give back the text.</summary>
Public Class StartTests
    <Fact>
    Public Sub Base64RoundTrip()
        Dim s = SeltaTia.modBase64.ToBase64("MISALOR Reader äöü")
        Assert.NotEqual("MISALOR Reader äöü", s)
        Assert.Equal("MISALOR Reader äöü", SeltaTia.modBase64.FromBase64(s))
    End Sub
End Class
