Imports System.Text.RegularExpressions

''' <summary>
''' The Site collection hands every test class one shared server and mail server folder, so each
''' test writes the data files it depends on.
''' </summary>
<Collection("Site")>
Public Class ManageConnectionsTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheConnectFormWithTheSessionsUserAndToken()
        ' The returned browser keeps the session cookie set by SignIn.ashx, so its pages see user
        ' erin.
        Dim browser As Browser = _site.SignIn("erin", "example.com")
        Dim page As String = browser.Page("ManageConnections")
        Assert.Contains("var sUser = 'erin';", page)
        Assert.Contains("<div class=""pageborder"" style=""width:420px""><a class=""pageborder_help"" target=""_blank"" href=""/Mondo/Help/Shared_Folders.htm"">", page)
        For Each label As String In {"<title>Connections</title>", "Mailbox to open", "Mail user", "Resource to open", "value=""Connect"""}
            Assert.Contains(label, page)
        Next
        ' Singleline lets . cross line breaks, so the hidden input may sit anywhere inside a form;
        ' the group takes exactly 32 word characters.
        Dim tokenPattern As String = "<form .*<input type=""hidden"" name=""ME_VALIDATIONTOKEN"" value=""(\w{32})"" />.*</form>"
        Dim token As String = Regex.Match(page, tokenPattern, RegexOptions.Singleline).Groups(1).Value
        ' With no match the group's value is empty, so this length check fails instead of
        ' throwing.
        Assert.Equal(32, token.Length)
        ' A second request in the same session must still carry the same token.
        Assert.Contains(token, browser.Page("ManageConnections"))
    End Sub

    <Fact>
    Public Sub ConnectsToAResourceInTheBrowser()
        ' Starts alice with an empty connection list, so the row read afterwards comes from this
        ' submit.
        _site.WriteData("example.com/alice/connections.txt", "")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("alice", "ManageConnections.aspx")
        chromium.Run("$('#txtMailUser').val('bob'); $('#txtResource').val('Calendar'); $('input[type=submit]').click();")
        chromium.WaitFor("return $('#ConnectionsList tr').length;")
        ' Reopening the page shows that the connection was stored, not only added on the client.
        chromium.Open("ManageConnections.aspx")
        ' td:lt(2) takes the first two cells, the mail user then the resource.
        Assert.Equal("bob Calendar", chromium.Run("return $('#ConnectionsList td:lt(2)').map(function () { return $(this).text(); }).get().join(' ');"))
        Assert.Empty(chromium.Errors())
    End Sub

    <Fact>
    Public Sub RefusesAnEmptyMailUser()
        Dim browser As Browser = _site.SignIn("conntest", "example.com")
        ' A mail user of only a space must be treated as empty.
        Dim form As New Dictionary(Of String, String) From {{"txtMailUser", " "}, {"txtResource", "Calendar"}}
        ' Copies every hidden input, ME_VALIDATIONTOKEN included, from a fresh page so the post
        ' carries what a real submit would.
        For Each field As Match In Regex.Matches(browser.Page("ManageConnections"), "<input type=""hidden"" name=""([^""]+)""[^>]* value=""([^""]*)""")
            form(field.Groups(1).Value) = field.Groups(2).Value
        Next
        ' Get posts when given a form and throws on any failure status, so the refusal must arrive
        ' as a success page carrying the alert script.
        Assert.Contains("alert('Enter a mail user.');", browser.Get("Mondo/lang/sys/Forms/ManageConnections.aspx", form))
        ' No connections file for conntest means nothing was saved.
        Assert.False(File.Exists(Path.Combine(_site.MailServerFolder, "example.com", "conntest", "connections.txt")))
    End Sub
End Class
