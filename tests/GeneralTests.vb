Imports System.Text.RegularExpressions

<Collection("Site")>
Public Class GeneralTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheMailboxsAddressesRegionalValuesWatermarkUploadFormAndContactTabs()
        _site.WriteData("example.com/gwen/addresses.txt", "gwen@example.com" & vbLf & "gwen.jones@example.com")
        _site.WriteData("example.com/gwen/settings.txt", String.Join(vbLf, "DefaultAddress=gwen.jones@example.com", "CharSet=iso-8859-1",
            "TimeZone=Europe/London", "Culture=en-GB", "Watermark=Dove.png", "MyFilesWatermark=beach.jpg"))
        Dim page As String = _site.SignIn("gwen", "example.com").Page("General")
        Assert.Contains("<option value=""gwen@example.com"">gwen@example.com</option>", page)
        Assert.Contains("<option selected=""selected"" value=""gwen.jones@example.com"">gwen.jones@example.com</option>", page)
        Assert.Contains("Charset:</div></td>", page)
        Assert.Contains("<option value=""utf-8"">utf-8</option>", page)
        Assert.Contains("<option selected=""selected"" value=""iso-8859-1"">iso-8859-1</option>", page)
        Assert.Contains("<option value=""America/New_York"">America/New_York</option>", page)
        Assert.Contains("<option selected=""selected"" value=""Europe/London"">Europe/London</option>", page)
        Assert.Contains("<option value=""fr-FR"">French (France)</option>", page)
        Assert.Contains("<option selected=""selected"" value=""en-GB"">English (United Kingdom)</option>", page)
        Assert.Equal(15, Regex.Matches(page, "<option value=""\w+\.(jpg|png)""").Count)
        Assert.Contains("<option value=""CitySkyline.jpg"">City skyline</option>", page)
        Assert.Contains("<option value=""Dove.png"" selected=""selected"">Dove</option>", page)
        Assert.Contains("var MyFilesWatermark = 'beach.jpg';", page)
        Assert.Matches("<form id=""uscFileUpload"" [^>]*action=""../../../Servlet/request.aspx\?Cmd=UPLOAD-FILE"" [^>]*onsubmit=""OnSubmitUpload\(\);""", page)
        Assert.Contains("{ OnSubmitComplete(); }", page)
        For Each tab As String In {"General", "Personal", "Company", "Other", "Notes"}
            Assert.Contains($"<li id=""{tab}Tab"">{tab}</li>", page)
        Next
        Assert.DoesNotContain("[ME_TXT-", page)
    End Sub

    <Fact>
    Public Sub WritesSystemSettingsAsTrueOrFalseAndHidesChatAutoLoginWhileChatIsDisabled()
        _site.WriteData("system.txt", String.Join(vbLf, "MessagePreviewPane=1", "GreyListing=false", "ChatEnabled=0"))
        Dim browser As Browser = _site.SignIn("gwen", "example.com")
        Dim page As String = browser.Page("General")
        Assert.Contains("var MessagePreviewPaneEnabled = 'True' == 'True';", page)
        Assert.Contains("var GreyListingEnabled = 'False' == 'True';", page)
        Assert.Contains("$(""#XMPPAutoLoginOption"").hide();", page)

        _site.WriteData("system.txt", String.Join(vbLf, "MessagePreviewPane=0", "GreyListing=1", "ChatEnabled=1"))
        page = browser.Page("General")
        Assert.Contains("var MessagePreviewPaneEnabled = 'False' == 'True';", page)
        Assert.Contains("var GreyListingEnabled = 'True' == 'True';", page)
        Assert.DoesNotContain("$(""#XMPPAutoLoginOption"").hide();", page)
    End Sub
End Class
