<Collection("Site")>
Public Class ManageSharesTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheTranslatedTitle()
        Assert.Contains("<title>Manage shares</title>", _site.SignIn("erin", "example.com").Page("ManageShares"))
    End Sub
End Class
