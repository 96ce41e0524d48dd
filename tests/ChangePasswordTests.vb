Imports System.Text.RegularExpressions

''' <summary>
''' In the "Site" collection, so the Site fixture is shared and these tests never run alongside the
''' other classes that rewrite the same files.
''' </summary>
<Collection("Site")>
Public Class ChangePasswordTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub LoginSectionOnlyWhileTheOtherSectionsAreOff()
        ' A Facebook app id is set although Facebook login is off, so the page can be checked not
        ' to leak it; cathy's TOTP model likewise must stay unrendered while two-factor is off.
        _site.WriteData("system.txt", "AllowTwoFactorAuthentication=0" & vbLf & "ShowFacebookLogin=0" & vbLf & "FaceBookAppId=4242")
        _site.WriteData("example.com/settings.txt", "FacebookLogin=0")
        _site.WriteData("example.com/cathy/settings.txt", "mailboxTwoFactorModel=TOTP")
        Dim page As String = _site.SignIn("cathy", "example.com").Page("ChangePassword")
        Assert.Matches("<title>\s*Login\s*</title>", page)
        ' (.|\n)* lets the match cross lines, so the token only has to appear somewhere after the
        ' form opens; it must be 32 lowercase hex digits.
        Assert.Matches("<form [^>]*id=""passform"">(.|\n)*<input type=""hidden"" name=""ME_VALIDATIONTOKEN"" value=""[0-9a-f]{32}"" />", page)
        Assert.Contains("<span id=""LoginFeedback"" class=""options_feedback""></span>", page)
        ' With no AccessTokenBindingStatus in cathy's settings, the status is written as 0.
        Assert.Contains("var lAccessTokenBindingStatus = 0;", page)
        Assert.Contains("ShowBindingStatus(0);", page)
        Assert.DoesNotContain("id=""mailboxTwoFactorModel""", page)
        Assert.DoesNotContain("<tr id=""trConnect""", page)
        Assert.DoesNotContain("4242", page)
        Assert.DoesNotContain("sdk.js", page)
    End Sub

    <Fact>
    Public Sub TwoFactorAndFacebookSectionsFromTheSettings()
        _site.WriteData("system.txt", "AllowTwoFactorAuthentication=1" & vbLf & "ShowFacebookLogin=1" & vbLf & "FaceBookAppId=12'34" & vbLf & "FacebookLibraryURL=/sdk.js?a&b")
        _site.WriteData("example.com/settings.txt", "FacebookLogin=1")
        _site.WriteData("example.com/cathy/settings.txt", String.Join(vbLf, "mailboxTwoFactorModel=TOTP", "mailboxTwoFactorAddressType=Email",
            "mailboxTwoFactorAddress=cathy@example.net", "mailboxTwoFactorQRCode=otpauth://totp/cathy?secret=AB&x=1", "AccessTokenBindingStatus=1"))
        Dim page As String = _site.SignIn("cathy", "example.com").Page("ChangePassword")
        Assert.Contains("<input type=""text"" id=""mailboxTwoFactorModel"" name=""mailboxTwoFactorModel"" value=""TOTP"" />", page)
        Assert.Contains("name=""mailboxTwoFactorAddressType"" value=""Email""", page)
        Assert.Contains("name=""mailboxTwoFactorAddress"" value=""cathy@example.net""", page)
        ' The ampersand in the stored QR code URI must be HTML-encoded inside the value attribute.
        Assert.Contains("name=""mailboxTwoFactorQRCode"" value=""otpauth://totp/cathy?secret=AB&amp;x=1""", page)
        Assert.Contains("<tr id=""trConnect""", page)
        Assert.Contains("appId: '12\u002734'", page)
        Assert.Contains("src=""/sdk.js?a&amp;b""", page)
        Assert.Contains("var lAccessTokenBindingStatus = 1;", page)
        Assert.Contains("ShowBindingStatus(1);", page)
    End Sub

    ''' <summary>Posts the password form as the page wrote it, with these fields; the feedback it shows.</summary>
    Private Shared Function PostPasswordForm(browser As Browser, current As String, newPassword As String, confirmation As String) As String
        ' The page is fetched on every call, so the view state and validation token posted are the
        ' ones current for this session.
        Dim page As String = browser.Page("ChangePassword")
        Dim form As New Dictionary(Of String, String) From {
            {"__VIEWSTATE", Regex.Match(page, "id=""__VIEWSTATE"" value=""([^""]*)""").Groups(1).Value},
            {"ME_VALIDATIONTOKEN", Regex.Match(page, "name=""ME_VALIDATIONTOKEN"" value=""([^""]*)""").Groups(1).Value},
            {"CurrentPassword", current}, {"NewPassword", newPassword}, {"ConfirmNewPassword", confirmation}}
        ' If the feedback span is missing, the failed match yields an empty string rather than an
        ' exception, so the caller's Assert.Equal fails with a readable difference.
        Return Regex.Match(browser.Get("Mondo/lang/sys/Forms/ChangePassword.aspx", form), "<span id=""LoginFeedback"" class=""options_feedback"">([^<]*)</span>").Groups(1).Value
    End Function

    <Fact>
    Public Sub ChangesThePasswordOnlyWithTheRightCurrentOneAndAMatchingConfirmation()
        ' cathy's password contains a space, and dora's is used below as a wrong current password,
        ' showing that another mailbox's password is not accepted.
        _site.WriteData("example.com/passwords.txt", "cathy=old secret" & vbLf & "dora=hers")
        Dim passwords As String = Path.Combine(_site.MailServerFolder, "example.com/passwords.txt")
        Dim browser As Browser = _site.SignIn("cathy", "example.com")
        ' The three refused posts cover a wrong current password, a mismatched confirmation and an
        ' empty new password, in that order.
        Assert.Equal("The current password is not correct.", PostPasswordForm(browser, "hers", "new", "new"))
        Assert.Equal("The new password and its confirmation differ.", PostPasswordForm(browser, "old secret", "new", "neu"))
        Assert.Equal("The new password may not be empty.", PostPasswordForm(browser, "old secret", "", ""))
        ' Refused posts must leave the file exactly as written, line for line.
        Assert.Equal({"cathy=old secret", "dora=hers"}, File.ReadAllLines(passwords))
        Assert.Equal("Your password has been changed.", PostPasswordForm(browser, "old secret", "new", "new"))
        ' Only cathy's line is rewritten; dora's line and the order of the lines are kept.
        Assert.Equal({"cathy=new", "dora=hers"}, File.ReadAllLines(passwords))
    End Sub

    <Fact>
    Public Sub RefusesAPasswordPostWithoutTheSessionsToken()
        _site.WriteData("example.com/passwords.txt", "cathy=old")
        Dim browser As Browser = _site.SignIn("cathy", "example.com")
        Dim page As String = browser.Page("ChangePassword")
        Dim form As New Dictionary(Of String, String) From {
            {"__VIEWSTATE", Regex.Match(page, "id=""__VIEWSTATE"" value=""([^""]*)""").Groups(1).Value},
            {"ME_VALIDATIONTOKEN", "0"}, {"CurrentPassword", "old"}, {"NewPassword", "new"}, {"ConfirmNewPassword", "new"}}
        Assert.Equal(Net.HttpStatusCode.Forbidden, browser.Response("Mondo/lang/sys/Forms/ChangePassword.aspx", form).StatusCode)
        ' Trim drops any trailing line break, so the comparison checks only the stored line, which
        ' must be unchanged.
        Assert.Equal("cathy=old", File.ReadAllText(Path.Combine(_site.MailServerFolder, "example.com/passwords.txt")).Trim())
    End Sub

    <Fact>
    Public Sub SavesTheTwoFactorFieldsInTheBrowser()
        _site.WriteData("system.txt", "AllowTwoFactorAuthentication=1")
        _site.WriteData("example.com/cathy/settings.txt", "mailboxTwoFactorModel=TOTP")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("cathy", "Options.aspx")
        ' The #Login anchor is passed on to the framed page; the wait below needs the frame to
        ' show ChangePassword with its password field before any fields are set.
        chromium.Run("GoToOptionsSection('ChangePassword.aspx#Login');")
        chromium.WaitFor("var frame = document.getElementById('OptionsFrame').contentWindow; return /ChangePassword/.test(frame.location.pathname) && frame.document.readyState == 'complete' && frame.$('#NewPassword').length > 0;")
        ' The fields are set in the frame, but SaveOptions is the outer Options page's own
        ' function.
        chromium.Run("var frame = document.getElementById('OptionsFrame').contentWindow; frame.$('#mailboxTwoFactorModel').val('HOTP'); frame.$('#mailboxTwoFactorAddress').val('cathy@example.net'); SaveOptions();")
        ' A fresh plain sign-in reads what the server stored.
        Dim page As String = _site.SignIn("cathy", "example.com").Page("ChangePassword")
        Assert.Contains("name=""mailboxTwoFactorModel"" value=""HOTP""", page)
        Assert.Contains("name=""mailboxTwoFactorAddress"" value=""cathy@example.net""", page)
    End Sub

    <Fact>
    Public Sub ConnectsAndRemovesTheFacebookBindingInTheBrowser()
        ' The Facebook library path is served by the test site itself.
        _site.WriteData("system.txt", "ShowFacebookLogin=1" & vbLf & "FacebookLibraryURL=/Mondo/Scripts/FacebookSDK.js")
        _site.WriteData("example.com/settings.txt", "FacebookLogin=1")
        _site.WriteData("example.com/dora/settings.txt", "AccessTokenBindingStatus=0")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("dora", "ChangePassword.aspx")
        ' Reads the computed display of the status row and the connect row, comma-joined;
        ' "none,table-row" means not bound.
        Const rows As String = "return $('#trStatus').css('display') + ',' + $('#trConnect').css('display');"
        ' Status 0 in dora's settings shows the connect row and hides the status row.
        Assert.Equal("none,table-row", chromium.Run(rows))
        chromium.Run("$('#trConnect button').click();")
        Assert.Equal("table-row,none", chromium.Run(rows))
        ' Reloading proves the binding was stored, not just toggled in the page.
        chromium.Open("ChangePassword.aspx")
        Assert.Equal("table-row,none", chromium.Run(rows))
        chromium.Run("$('#btnRemove').click();")
        Assert.Equal("none,table-row", chromium.Run(rows))
        chromium.Run("$('#trConnect button').click();")
        Assert.Equal("table-row,none", chromium.Run(rows))
        ' After the final reconnect, the file holds status 1.
        Assert.Contains("AccessTokenBindingStatus=1", File.ReadAllText(Path.Combine(_site.MailServerFolder, "example.com/dora/settings.txt")))
        Assert.Empty(chromium.Errors())
    End Sub
End Class
