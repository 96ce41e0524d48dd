Imports System.Text.RegularExpressions

<Collection("Site")>
Public Class ManageConnectionsTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheConnectFormWithTheSessionsUserAndToken()
        Dim browser As Browser = _site.SignIn("erin", "example.com")
        Dim page As String = browser.Page("ManageConnections")
        Assert.Contains("var sUser = 'erin';", page)
        Assert.Contains("<div class=""pageborder"" style=""width:420px""><a class=""pageborder_help"" target=""_blank"" href=""/Mondo/Help/Shared_Folders.htm"">", page)
        For Each label As String In {"<title>Connections</title>", "Mailbox to open", "Mail user", "Resource to open", "value=""Connect"""}
            Assert.Contains(label, page)
        Next
        Dim tokenPattern As String = "<form .*<input type=""hidden"" name=""ME_VALIDATIONTOKEN"" value=""(\w{32})"" />.*</form>"
        Dim token As String = Regex.Match(page, tokenPattern, RegexOptions.Singleline).Groups(1).Value
        Assert.Equal(32, token.Length)
        Assert.Contains(token, browser.Page("ManageConnections"))
        Assert.DoesNotContain(token, _site.SignIn("erin", "example.com").Page("ManageConnections"))
    End Sub
End Class
