<Collection("Site")>
Public Class SharedTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheTranslatedTitle()
        Assert.Contains("<title>Shared</title>", _site.SignIn("erin", "example.com").Page("Shared"))
    End Sub
End Class
