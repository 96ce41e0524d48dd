<Collection("Site")>
Public Class ManageShareTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheTranslatedTitle()
        Assert.Contains("<title>Manage share</title>", _site.SignIn("erin", "example.com").Page("ManageShare"))
    End Sub
End Class
