''' <summary>
''' Checks the options page against system.txt in the mail server folder. Section labels must come
''' out translated, with no [ME_TXT- placeholder left, and the session's theme must land on the html
''' element. IdentitiesEnabled and AllowImport switch sections on and off.
''' </summary>
<Collection("Site")>
Public Class OptionsTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ListsEverySectionWithTranslatedLabelsAndTheSessionTheme()
        _site.WriteData("system.txt", "IdentitiesEnabled=1" & vbLf & "AllowImport=1")
        Dim page As String = _site.SignIn("olive", "example.com", "&theme=Dark").Page("Options")
        Assert.Contains("<html xmlns=""http://www.w3.org/1999/xhtml""  class=""Dark"">", page)
        For Each label As String In {"Account settings", "Login", "Compose", "Spam rules", "Calendar publishing", "Shared resources", "Device detection", "Save", "Cancel"}
            Assert.Contains(">" & label & "<", page)
        Next
        Assert.DoesNotContain("[ME_TXT-", page)
    End Sub

    <Fact>
    Public Sub IdentitiesAndImportFollowTheSettingsOnTheNextRequest()
        Dim browser As Browser = _site.SignIn("olive", "example.com")
        ' system.txt is written after sign-in, so the page must read the settings on each request
        ' rather than once per session.
        _site.WriteData("system.txt", "IdentitiesEnabled=1" & vbLf & "AllowImport=1")
        Dim page As String = browser.Page("Options")
        Assert.Contains(">Identities<", page)
        Assert.Contains(">Signatures<", page)
        Assert.DoesNotContain(">Email signature<", page)
        Assert.Contains(">Import<", page)

        ' AllowImport=false must turn import off just as 0 does. With identities off, the single
        ' Email signature section replaces Identities and Signatures.
        _site.WriteData("system.txt", "IdentitiesEnabled=0" & vbLf & "AllowImport=false")
        page = browser.Page("Options")
        Assert.DoesNotContain(">Identities<", page)
        Assert.DoesNotContain(">Signatures<", page)
        Assert.Contains(">Email signature<", page)
        Assert.DoesNotContain(">Import<", page)
    End Sub
End Class
