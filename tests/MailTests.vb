''' <summary>
''' Checks the Mail options page in two ways: its server-rendered HTML, fetched after a plain
''' sign-in, and its scripts run in Chromium. The constructor writes mailtest's settings, and
''' because xUnit builds a new instance for each test, every test starts from those values. MailPage
''' rewrites system.txt and signs in again, so a single test can fetch the page under two system
''' settings and compare the results. Browser tests save through the page and check the result by
''' reloading or by reading the files under MailServerFolder. As a "Site" collection class it shares
''' the Site fixture and never runs in parallel with the other classes that rewrite system.txt.
''' </summary>
<Collection("Site")>
Public Class MailTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
        ' Runs before every test, restoring the auto-response, redirect and editor font values
        ' that the page asserts read back.
        _site.WriteData("example.com/mailtest/settings.txt",
            "AutoResponse=1" & vbLf & "AutoResponseSubject=Away" & vbLf & "AutoResponseMessage=Back soon" & vbLf &
            "Redirect=1" & vbLf & "RedirectAddress=desk@example.org" & vbLf & "EditorFont=Georgia" & vbLf & "EditorFontSize=14")
    End Sub

    ''' <summary>
    ''' Signing in anew after writing system.txt makes each call see the given system settings,
    ''' which lets a test call it twice with opposite values.
    ''' </summary>
    Private Function MailPage(system As String) As String
        _site.WriteData("system.txt", system)
        Return _site.SignIn("mailtest", "example.com").Page("Mail")
    End Function

    <Fact>
    Public Sub ShowsTheMailboxSettingsAndHidesUnlicensedOptions()
        Dim page As String = MailPage("IdentitiesEnabled=0")
        Assert.Matches("<title>\s*Mail\s*</title>", page)
        Assert.Contains("id=""chkEnableAutoResponse"" type=""checkbox"" name=""chkEnableAutoResponse"" checked=""checked""", page)
        Assert.Contains("value=""Away"" name=""txtSubject""", page)
        ' The textarea's content starts after a CRLF that follows the opening tag.
        Assert.Contains(">" & vbCrLf & "Back soon</textarea>", page)
        Assert.Contains("id=""chkRedirect"" type=""checkbox"" name=""chkRedirect"" checked=""checked""", page)
        Assert.Contains("value=""desk@example.org"" name=""txtRedirect""", page)
        ' mailtest's settings never set the keep-copy option, so its box must render unchecked.
        Assert.DoesNotContain("name=""chkKeepCopy"" checked", page)
        Assert.Contains("<option selected=""selected"" value=""Georgia"">", page)
        Assert.Contains("value=""14"" name=""txtEditorFontSize""", page)
        Assert.Contains("$('#tblSpellcheck').css('display', 'none');", page)
        Assert.Contains("$('#tblAddNewContact').css('display', 'none');", page)
        Assert.Contains("sText = document.querySelector('#Identity textarea').value;", page)
        ' [\s\S]* crosses line breaks; the token must be 32 lowercase hex digits somewhere after
        ' the form opens.
        Assert.Matches("<form [^>]*id=""genform"">[\s\S]*<input type=""hidden"" name=""ME_VALIDATIONTOKEN"" value=""[0-9a-f]{32}"" />", page)
        Assert.DoesNotContain("[ME_TXT-", page)
    End Sub

    <Fact>
    Public Sub HidesTheUnlicensedOptionsInTheBrowser()
        _site.WriteData("system.txt", "IdentitiesEnabled=0")
        _site.Chromium.SignIn("mailtest", "Mail.aspx")
        Assert.Equal("none", _site.Chromium.Run("return $('#tblSpellcheck').css('display');"))
        Assert.Equal("none", _site.Chromium.Run("return $('#tblAddNewContact').css('display');"))
        ' Run returns the script's boolean, so the result is compared with False, not with a
        ' string.
        Assert.Equal(False, _site.Chromium.Run("return $('#chkNewWindow').is(':visible');"))
        Assert.Empty(_site.Chromium.Errors())
    End Sub

    <Fact>
    Public Sub SavesTheOptionsAndKeepsListsIdentitiesAndSignaturesInTheBrowser()
        _site.WriteData("system.txt", "IdentitiesEnabled=1")
        _site.WriteData("example.com/bob/settings.txt", "AutoResponse=1")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("bob", "Options.aspx")
        chromium.Run("GoToOptionsSection('Mail.aspx#AutoResponse');")
        ' Waits until the framed Mail.aspx has loaded jQuery and shows the HTML format checked,
        ' which is the state the test then switches to text.
        chromium.WaitFor("var page = document.getElementById('OptionsFrame').contentWindow; return /Mail.aspx$/.test(page.location.pathname) && page.$ && page.$('#optHTML').prop('checked');")
        ' The fields are set in the frame; the Save button is the outer Options page's.
        chromium.Run("var page = document.getElementById('OptionsFrame').contentWindow; page.$('#txtSubject').val('Gone fishing'); page.$('#optText').prop('checked', true); $('#SaveButton').click();")
        ' Mail.aspx is opened directly, outside the frame, to read back the saved values.
        chromium.Open("Mail.aspx")
        Assert.Equal("Gone fishing", chromium.Run("return $('#txtSubject').val();"))
        Assert.Equal(True, chromium.Run("return $('#optText').prop('checked');"))
        Assert.Empty(chromium.Errors())

        ' SignIn clears the error log, so the next Errors check covers only alice's part.
        chromium.SignIn("alice", "Mail.aspx#Blacklist")
        chromium.Run("$('#BlackListAddress').val('spam@example.net'); $('#AddBlackList button:last').click();")
        ' Sets the view list to the given value, fires its change handler and returns the list's
        ' text; the new address must show in views 0 and 1 but not in view 2.
        Dim listed As Func(Of Integer, String) = Function(view) CStr(chromium.Run($"$('#ddlViewBLACKLIST').val('{view}').change(); return $('#BLACKLIST').text();"))
        Assert.Contains("spam@example.net", listed(0))
        Assert.Contains("spam@example.net", listed(1))
        Assert.DoesNotContain("spam@example.net", listed(2))
        ' The last .bttn_middle button of each properties panel commits the new entry, as the
        ' reload afterwards checks.
        chromium.Run("$('#IdentitiesList button').click(); $('#txtIdentityName').val('Alice at work'); $('#txtIdentityAddress').val('alice@work.example.com'); $('#IdentityPropertiesDiv .bttn_middle:last').click();")
        chromium.Run("$('#SignaturesList button').click(); $('#txtSignatureName').val('Regards'); $('#Identity textarea').val('Kind regards,\nAlice'); $('#SignaturePropertiesDiv .bttn_middle:last').click();")
        chromium.Open("Mail.aspx")
        Assert.Contains("alice@work.example.com", CStr(chromium.Run("return $('#IdentitiesTable').text();")))
        ' Clicking the first signature loads its text into the editor; the '\n' in the script
        ' became a real line break, which is read back as vbLf.
        Assert.Equal("Kind regards," & vbLf & "Alice", chromium.Run("$('#SignaturesTable a:first').click(); return $('#Identity textarea').val();"))
        Assert.Empty(chromium.Errors())
    End Sub

    <Fact>
    Public Sub RefusesAnEmptyAccessListEntryAndRemovesAnEntry()
        _site.WriteData("system.txt", "IdentitiesEnabled=0")
        _site.WriteData("example.com/mailtest/whitelist.txt", "friend@example.org" & vbLf & "example.org")
        _site.Chromium.SignIn("mailtest", "Mail.aspx#Whitelist")
        ' window.alert is replaced to capture the message, and a blank address must be refused
        ' with that message.
        Assert.Equal("Enter a sender or domain.", _site.Chromium.Run("var shown; window.alert = function (text) { shown = text; }; $('#WhiteListAddress').val(' '); $('#AddWhiteList button:last').click(); return shown;"))
        _site.Chromium.Run("$('#WHITELIST a:first').click();")
        Assert.Equal({"example.org"}, File.ReadAllLines(Path.Combine(_site.MailServerFolder, "example.com/mailtest/whitelist.txt")))
    End Sub

    <Fact>
    Public Sub ReplacesTheEditedIdentityAndTheSignatureOfTheSameName()
        _site.WriteData("system.txt", "IdentitiesEnabled=1")
        ' An identity line is a name, an address and two empty fields, all tab-separated; after
        ' the edit, the fourth field holds the chosen signature name.
        _site.WriteData("example.com/mailtest/identities.txt", "Home" & vbTab & "home@example.org" & vbTab & vbTab)
        _site.WriteData("example.com/mailtest/signatures.txt", "Short" & vbTab & "M.")
        _site.Chromium.SignIn("mailtest", "Mail.aspx#Identities")
        ' SaveMailboxIdentity is called directly after the first identity is opened for editing,
        ' so the edit must replace that line rather than add a new one.
        _site.Chromium.Run("$('#IdentitiesTable a:first').click(); $('#txtIdentityName').val('House'); $('#ddlIdentitySignature').val('Short'); SaveMailboxIdentity();")
        ' Saving a signature under an existing name replaces that signature, so the file keeps a
        ' single Short line, now with the text Mail.
        _site.Chromium.Run("$('#txtSignatureName').val('Short'); $('#Identity textarea').val('Mail'); SaveSignature();")
        Dim data As String = Path.Combine(_site.MailServerFolder, "example.com/mailtest/")
        Assert.Equal({"House" & vbTab & "home@example.org" & vbTab & vbTab & "Short"}, File.ReadAllLines(data & "identities.txt"))
        Assert.Equal({"Short" & vbTab & "Mail"}, File.ReadAllLines(data & "signatures.txt"))
    End Sub

    <Fact>
    Public Sub ShowsRestrictionTimesOnlyWhileRestrictionsAreEnabled()
        ' With restrictions on, the checkbox and both time rows render; with them off, neither the
        ' checkbox nor the start time appears.
        Dim page As String = MailPage("AutoResponderRestrictionsEnabled=1")
        Assert.Contains("id=""chkEnableOOFRestriction""", page)
        Assert.Contains("Start time:", page)
        Assert.Contains("Finish time:", page)
        page = MailPage("AutoResponderRestrictionsEnabled=0")
        Assert.DoesNotContain("id=""chkEnableOOFRestriction""", page)
        Assert.DoesNotContain("Start time:", page)
    End Sub

    <Fact>
    Public Sub RequestsIdentitiesAndWritesTheIdentityEditorOnlyWhileEnabled()
        ' When identities are enabled, the page lists identities and signatures and writes the
        ' editor functions; the selector text for the identity list and panel appears only when
        ' identities are disabled.
        Dim page As String = MailPage("IdentitiesEnabled=1")
        Assert.Contains("ListMailboxIdentities();", page)
        Assert.Contains("ListMailboxSignatures();", page)
        Assert.Contains("document.querySelector('#Identity textarea').value = '';", page)
        Assert.Contains("function NewIdentity()", page)
        Assert.DoesNotContain("#IdentitiesList, #IdentityPropertiesDiv", page)
        page = MailPage("IdentitiesEnabled=0")
        Assert.DoesNotContain("ListMailboxIdentities();", page)
        Assert.DoesNotContain("#Identity textarea').value = '';", page)
        Assert.DoesNotContain("function NewIdentity()", page)
        Assert.Contains("#IdentitiesList, #IdentityPropertiesDiv", page)
    End Sub
End Class
