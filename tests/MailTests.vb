<Collection("Site")>
Public Class MailTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
        _site.WriteData("example.com/mailtest/settings.txt",
            "AutoResponse=1" & vbLf & "AutoResponseSubject=Away" & vbLf & "AutoResponseMessage=Back soon" & vbLf &
            "Redirect=1" & vbLf & "RedirectAddress=desk@example.org" & vbLf & "EditorFont=Georgia" & vbLf & "EditorFontSize=14")
    End Sub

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
        Assert.Contains(">" & vbCrLf & "Back soon</textarea>", page)
        Assert.Contains("id=""chkRedirect"" type=""checkbox"" name=""chkRedirect"" checked=""checked""", page)
        Assert.Contains("value=""desk@example.org"" name=""txtRedirect""", page)
        Assert.DoesNotContain("name=""chkKeepCopy"" checked", page)
        Assert.Contains("<option selected=""selected"" value=""Georgia"">", page)
        Assert.Contains("value=""14"" name=""txtEditorFontSize""", page)
        Assert.Contains("$('#tblSpellcheck').css('display', 'none');", page)
        Assert.Contains("$('#tblAddNewContact').css('display', 'none');", page)
        Assert.Contains("sText = document.querySelector('#Identity textarea').value;", page)
        Assert.Matches("<form [^>]*id=""genform"">[\s\S]*<input type=""hidden"" name=""ME_VALIDATIONTOKEN"" value=""[0-9a-f]{32}"" />", page)
        Assert.DoesNotContain("[ME_TXT-", page)
    End Sub

    <Fact>
    Public Sub HidesTheUnlicensedOptionsInTheBrowser()
        _site.WriteData("system.txt", "IdentitiesEnabled=0")
        _site.Chromium.SignIn("mailtest", "Mail.aspx")
        Assert.Equal("none", _site.Chromium.Run("return $('#tblSpellcheck').css('display');"))
        Assert.Equal("none", _site.Chromium.Run("return $('#tblAddNewContact').css('display');"))
        Assert.Empty(_site.Chromium.Errors())
    End Sub

    <Fact>
    Public Sub ShowsRestrictionTimesOnlyWhileRestrictionsAreEnabled()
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

    <Fact>
    Public Sub WritesTheScriptOfTheConfiguredEditor()
        Dim page As String = MailPage("SelectedEditor=HTML")
        Assert.Contains("<script type=""text/javascript"" src=""/Mondo/Scripts/HTMLEditor.js""></script>", page)
        Assert.Contains("var sEditor = 'HTML';", page)
        Assert.Contains("sText = HTMLEditor_GetValue('Identity');", page)
        Assert.Contains("HTMLEditor_SetValue('Identity', sText);", page)
    End Sub
End Class
