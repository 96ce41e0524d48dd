<Collection("Site")>
Public Class AdvancedTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsEverySectionWithTheConfiguredImportValues()
        _site.WriteData("system.txt", "ProductVersion=11.2" & vbLf & "ShowEASManagement=1" & vbLf & "AllowImport=1" & vbLf &
                        "CardDAVURL=https://dav.example.com/card" & vbLf & "CalDAVURL=https://dav.example.com/cal" & vbLf & "IMAPPort=143" & vbLf & "IMAPSSL=1")
        Dim page As String = _site.SignIn("dave", "example.com").Page("Advanced")
        Assert.Matches("<title>\s*Advanced\s*</title>", page)
        Assert.Contains(">Enable mailbox spam filtering</label>", page)
        Assert.Contains(">Retrieve mail from other POP accounts</div>", page)
        Assert.DoesNotContain("[ME_TXT-", page)
        Assert.Equal(9, page.Split({"<div class=""pageborder"""}, StringSplitOptions.None).Length - 1)
        Assert.Contains("/Mondo/Help/Spam_Rules.htm", page)
        Assert.Contains("/Mondo/Help/Filtering.htm", page)
        Assert.Contains("/Mondo/Help/POP_Retrieval.htm", page)
        Assert.Contains("<div id=""ActiveSyncDevicesSection"">", page)
        Assert.Contains("<div id=""ImportSection"" >", page)
        Assert.Contains("id=""txtUserName"" class=""textfield"" type=""text"" value=""dave@example.com""", page)
        Assert.Contains("id=""txtCardDAVURL"" class=""textfield"" type=""text"" value=""https://dav.example.com/card""", page)
        Assert.Contains("id=""txtCalDAVURL"" type=""text"" class=""textfield"" value=""https://dav.example.com/cal""", page)
        Assert.Contains("id=""txtPort"" type=""text"" style=""width:300px"" value=""143""", page)
        Assert.Contains("id=""chkUseSSL"" type=""checkbox"" style=""width:300px"" checked=""checked""", page)
        Assert.DoesNotContain("#DefaultOperator {display:none}", page)
    End Sub

    <Fact>
    Public Sub HidesWhatTheSettingsLeaveOff()
        _site.WriteData("system.txt", "ProductVersion=10.5" & vbLf & "ShowEASManagement=0" & vbLf & "AllowImport=0" & vbLf & "IMAPSSL=0")
        Dim page As String = _site.SignIn("dave", "example.com").Page("Advanced")
        Assert.DoesNotContain("ActiveSyncDevicesSection", page)
        Assert.Equal(8, page.Split({"<div class=""pageborder"""}, StringSplitOptions.None).Length - 1)
        Assert.Contains("<div id=""ImportSection""  style=""display:none"">", page)
        Assert.DoesNotContain("checked=""checked""", page)
        Assert.Contains("#DefaultOperator_label {display:none}", page)
        Assert.Contains("#DefaultOperator {display:none}", page)
    End Sub
End Class
