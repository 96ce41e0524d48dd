<Collection("Site")>
Public Class SummaryTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheSignedInUserAndTranslatedLabels()
        Dim page As String = _site.SignIn("alice", "example.com").Page("Summary")
        Assert.Contains("var sUser = 'alice';", page)
        Assert.Contains("var sPostoffice = 'example.com", page)
        Assert.Contains("<title>Account summary</title>", page)
        Assert.DoesNotContain("[ME_TXT-", page)
    End Sub
End Class
