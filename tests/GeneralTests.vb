Imports System.Text.RegularExpressions

''' <summary>
''' Shares the Site fixture with the other "Site" collection classes and never runs in parallel with
''' them.
''' </summary>
<Collection("Site")>
Public Class GeneralTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheMailboxsAddressesRegionalValuesWatermarkUploadFormAndContactTabs()
        ' Two addresses, with DefaultAddress choosing the second, so the first must render
        ' unselected and the second selected.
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
        ' Counts every watermark option whose value is a plain name ending in .jpg or .png; the
        ' selected Dove.png counts too, since its value attribute comes before selected.
        Assert.Equal(15, Regex.Matches(page, "<option value=""\w+\.(jpg|png)""").Count)
        Assert.Contains("<option value=""CitySkyline.jpg"">City skyline</option>", page)
        Assert.Contains("<option value=""Dove.png"" selected=""selected"">Dove</option>", page)
        ' The My Files watermark is not in the list; it is written as a JavaScript string for the
        ' page's script.
        Assert.Contains("var MyFilesWatermark = 'beach.jpg';", page)
        ' The ? and the parentheses are escaped in the pattern; the form must post uploads to
        ' request.aspx with Cmd=UPLOAD-FILE and call OnSubmitUpload on submit.
        Assert.Matches("<form id=""uscFileUpload"" [^>]*action=""../../../Servlet/request.aspx\?Cmd=UPLOAD-FILE"" [^>]*onsubmit=""OnSubmitUpload\(\);""", page)
        Assert.Contains("{ OnSubmitComplete(); }", page)
        For Each tab As String In {"General", "Personal", "Company", "Other", "Notes"}
            Assert.Contains($"<li id=""{tab}Tab"">{tab}</li>", page)
        Next
        Assert.DoesNotContain("[ME_TXT-", page)
    End Sub

    <Fact>
    Public Sub WritesSystemSettingsAsTrueOrFalseAndHidesChatAutoLoginWhileChatIsDisabled()
        ' The values come in mixed forms (1, false and 0), and each must be written as 'True' or
        ' 'False'; ChatEnabled=0 hides the chat auto-login option.
        _site.WriteData("system.txt", String.Join(vbLf, "MessagePreviewPane=1", "GreyListing=false", "ChatEnabled=0"))
        Dim browser As Browser = _site.SignIn("gwen", "example.com")
        Dim page As String = browser.Page("General")
        Assert.Contains("var MessagePreviewPaneEnabled = 'True' == 'True';", page)
        Assert.Contains("var GreyListingEnabled = 'False' == 'True';", page)
        Assert.Contains("$(""#XMPPAutoLoginOption"").hide();", page)

        ' The file is rewritten between two fetches in the same signed-in browser, so the second
        ' page must show the new values, the reverse of the first.
        _site.WriteData("system.txt", String.Join(vbLf, "MessagePreviewPane=0", "GreyListing=1", "ChatEnabled=1"))
        page = browser.Page("General")
        Assert.Contains("var MessagePreviewPaneEnabled = 'False' == 'True';", page)
        Assert.Contains("var GreyListingEnabled = 'True' == 'True';", page)
        Assert.DoesNotContain("$(""#XMPPAutoLoginOption"").hide();", page)
    End Sub

    ''' <summary>Runs the script in the Options page with f the framed page's window.</summary>
    Private Function InFrame(script As String) As Object
        ' Each Run is a separate script, so f has to be declared again in every call.
        Return _site.Chromium.Run("var f = document.getElementById('OptionsFrame').contentWindow; " & script)
    End Function

    ''' <summary>Waits until the script, run as InFrame runs it once the framed page has loaded, returns a true value.</summary>
    Private Sub InFrameWaitFor(script As String)
        ' Returns false until the framed page has set gContact, so the given script can read it
        ' without failing while the frame still loads.
        _site.Chromium.WaitFor("var f = document.getElementById('OptionsFrame').contentWindow; if (!f.gContact) return false; " & script)
    End Sub

    <Fact>
    Public Sub ShowsTheContactSavesSettingsThroughTheOptionsSaveAndMakesAnUploadTheMyFilesWatermark()
        _site.WriteData("example.com/gena/settings.txt", "TimeZone=Europe/London")
        ' The NOTE line holds a backslash followed by n, not a line break; the textarea must show
        ' it as a real line break.
        _site.WriteData("example.com/gena/contact.txt", String.Join(vbLf, "FN=Gena Jones", "TEL_HOME=+1 555 0300", "NOTE=Line one\nLine two"))
        _site.Chromium.SignIn("gena", "Options.aspx")
        InFrameWaitFor("return f.gContact.FN;")
        Assert.Equal("Gena Jones|+1 555 0300|Line one" & vbLf & "Line two", InFrame("return ['FN', 'TEL_HOME', 'NOTE'].map(function (n) { return f.$('[name=' + n + ']').val(); }).join('|');"))

        ' The DataTransfer, File and Event are made with the frame's own constructors; firing
        ' change on the file input starts the upload, and the wait after it expects the uploaded
        ' name to become the My Files watermark.
        InFrame("var files = new f.DataTransfer(); files.items.add(new f.File(['GIF89a'], 'gena.gif', { type: 'image/gif' }));
            var input = f.document.getElementById('uscFileUpload_file'); input.files = files.files; input.dispatchEvent(new f.Event('change'));")
        InFrameWaitFor("return f.$('#MyFilesWatermark').val() == 'gena.gif';")
        ' The fields are set inside the frame, but the Save button clicked is the outer Options
        ' page's.
        InFrame("f.$('#DisplayName').val('Gena J'); f.$('#dlTimeZone').val('America/New_York'); f.$('#StartupPage').val('Calendar');
            f.$('#WatermarkList').val('$other'); f.$('[name=ORG]').val('Acme'); $('#SaveButton').click();")

        ' Reopening Options and waiting for the contact again proves every value was saved;
        ' "$other" keeps MyFilesOption visible.
        _site.Chromium.Open("Options.aspx")
        InFrameWaitFor("return f.gContact.FN;")
        Assert.Equal("Gena J|America/New_York|Calendar|$other|gena.gif|true|Acme", InFrame("return [f.$('#DisplayName').val(), f.$('#dlTimeZone').val(), f.$('#StartupPage').val(),
            f.$('#WatermarkList').val(), f.$('#MyFilesWatermark').val(), f.$('#MyFilesOption').is(':visible'), f.$('[name=ORG]').val()].join('|');"))
        Assert.Empty(_site.Chromium.Errors())
    End Sub

    <Fact>
    Public Sub ScrollsToTheSectionShowsOneContactTabWatermarkRowsForOtherOnlyAndSavesOnlyWhatWasHeldOrChanged()
        _site.WriteData("example.com/gena/settings.txt", String.Join(vbLf, "Watermark=Dove.png", "EnableBackgroundImage=false", "MoveDeletedToDeletedItems=1"))
        _site.WriteData("example.com/gena/contact.txt", "FN=Gena" & vbLf & "ORG=Acme")
        ' The #Personalise anchor must scroll the page down, hence the check that scrollY is
        ' greater than 0.
        _site.Chromium.SignIn("gena", "General.aspx#Personalise")
        ' With Dove.png chosen, the URL row is hidden; EnableBackgroundImage=false leaves its box
        ' unchecked, MoveDeletedToDeletedItems=1 checks its box, and only the General tab panel
        ' shows.
        Assert.Equal("true|false|false|true|GeneralTabPanel", _site.Chromium.Run("return [window.scrollY > 0, $('#WatermarkURLOption').is(':visible'), $('#EnableBackgroundImage').prop('checked'),
            $('#MoveDeletedToDeletedItems').prop('checked'), $('#ContactDetailsTabControl > table:visible').attr('id')].join('|');"))
        ' change() fires the list's handler so the rows for "$other" appear; clicking the Company
        ' tab switches the visible panel.
        _site.Chromium.Run("$('#WatermarkList').val('$other').change(); $('#CompanyTab').click(); $('[name=ORG]').val(''); $('[name=TITLE]').val('Boss'); $('#DisplayName').val('G');")
        Assert.Equal("true|true|CompanyTabPanel", _site.Chromium.Run("return [$('#WatermarkURLOption').is(':visible'), $('#MyFilesOption').is(':visible'),
            $('#ContactDetailsTabControl > table:visible').map(function () { return this.id; }).get().join()].join('|');"))
        ' GetSaveValues holds only settings that were in the file or were changed; an untouched
        ' setting such as StartupPage is absent, and EnableBackgroundImage=false comes back as
        ' "0". In the contact, FN is kept, ORG is cleared to "" and TITLE is new.
        Assert.Equal("{""settings"":{""DisplayName"":""G"",""MoveDeletedToDeletedItems"":""1"",""EnableBackgroundImage"":""0"",""Watermark"":""$other""}," &
            """contact"":{""FN"":""Gena"",""ORG"":"""",""TITLE"":""Boss""}}", _site.Chromium.Run("return JSON.stringify(GetSaveValues());"))
    End Sub
End Class
