''' <summary>
''' Checks the Advanced options page: which sections and values the system settings show or hide,
''' and, through a browser, that its forms save and come back. The spam, filter, POP account, device
''' and import parts are each changed and then read back by opening the page again. WriteMailbox
''' resets the mailbox's files before each browser test. ImportsRecorded reads the imports list,
''' which is empty while no import has been requested.
''' </summary>
<Collection("Site")>
Public Class AdvancedTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsEverySectionWithTheConfiguredImportValues()
        ' Version 11.2, ActiveSync management, import, and an IMAP server with SSL are all set, so
        ' every section shows and the import fields take these values.
        _site.WriteData("system.txt", "ProductVersion=11.2" & vbLf & "ShowEASManagement=1" & vbLf & "AllowImport=1" & vbLf &
                        "CardDAVURL=https://dav.example.com/card" & vbLf & "CalDAVURL=https://dav.example.com/cal" & vbLf & "IMAPServer=imap.example.com" & vbLf & "IMAPPort=143" & vbLf & "IMAPSSL=1")
        Dim page As String = _site.SignIn("dave", "example.com").Page("Advanced")
        Assert.Matches("<title>\s*Advanced\s*</title>", page)
        Assert.Contains(">Enable mailbox spam filtering</label>", page)
        Assert.Contains(">Retrieve mail from other POP accounts</div>", page)
        ' No untranslated token may remain except as a ScriptTranslations key, where the raw token
        ' is the lookup name.
        Assert.DoesNotMatch("(?<!ScriptTranslations\[[""'])\[ME_TXT-", page)
        ' Splitting on the marker gives one more piece than there are matches, hence the minus
        ' one. These settings show nine bordered sections.
        Assert.Equal(9, page.Split({"<div class=""pageborder"""}, StringSplitOptions.None).Length - 1)
        Assert.Contains("/Mondo/Help/Spam_Rules.htm", page)
        Assert.Contains("/Mondo/Help/Filtering.htm", page)
        Assert.Contains("/Mondo/Help/POP_Retrieval.htm", page)
        Assert.Contains("<div id=""ActiveSyncDevicesSection"">", page)
        Assert.Contains("<div id=""ImportSection"" >", page)
        ' The user name field joins mailbox and post office as mailbox@postoffice.
        Assert.Contains("id=""txtUserName"" class=""textfield"" type=""text"" value=""dave@example.com""", page)
        Assert.Contains("id=""txtCardDAVURL"" class=""textfield"" type=""text"" value=""https://dav.example.com/card""", page)
        Assert.Contains("id=""txtCalDAVURL"" type=""text"" class=""textfield"" value=""https://dav.example.com/cal""", page)
        Assert.Contains("id=""txtServerAddress"" type=""text"" class=""textfield"" value=""imap.example.com""", page)
        Assert.Contains("id=""txtPort"" type=""text"" style=""width:300px"" value=""143""", page)
        Assert.Contains("id=""chkUseSSL"" type=""checkbox"" style=""width:300px"" checked=""checked""", page)
        ' At version 11.2 the DefaultOperator field is not hidden. At 10.5 it is hidden, as the
        ' next test shows.
        Assert.DoesNotContain("#DefaultOperator {display:none}", page)
    End Sub

    <Fact>
    Public Sub HidesWhatTheSettingsLeaveOff()
        _site.WriteData("system.txt", "ProductVersion=10.5" & vbLf & "ShowEASManagement=0" & vbLf & "AllowImport=0" & vbLf & "IMAPSSL=0")
        Dim page As String = _site.SignIn("dave", "example.com").Page("Advanced")
        Assert.DoesNotContain("ActiveSyncDevicesSection", page)
        ' With ActiveSync management off there is one section fewer, eight. With import off, its
        ' section stays in the page but is hidden.
        Assert.Equal(8, page.Split({"<div class=""pageborder"""}, StringSplitOptions.None).Length - 1)
        Assert.Contains("<div id=""ImportSection""  style=""display:none"">", page)
        ' IMAPSSL=0 leaves the SSL box, like every other box on the page, unticked.
        Assert.DoesNotContain("checked=""checked""", page)
        Assert.Contains("#DefaultOperator_label {display:none}", page)
        Assert.Contains("#DefaultOperator {display:none}", page)
    End Sub
    ''' <summary>
    ''' Reads dave's imports list straight from the mail server folder, as the IMPORT command
    ''' appends to it.
    ''' </summary>
    Private Function ImportsRecorded() As String
        Dim fileName As String = Path.Combine(_site.MailServerFolder, "example.com", "dave", "imports.txt")
        Return If(File.Exists(fileName), File.ReadAllText(fileName), "")
    End Function

    ''' <summary>
    ''' Resets dave's mailbox. System settings turn on import and ActiveSync, the folders are Inbox
    ''' with 2 unread and Archive with none, the settings, filters, POP account and import files are
    ''' empty, and the device list is the one given.
    ''' </summary>
    Private Sub WriteMailbox(devices As String)
        _site.WriteData("system.txt", "ProductVersion=11.2" & vbLf & "ShowEASManagement=1" & vbLf & "AllowImport=1")
        _site.WriteData("example.com/dave/folders.txt", "Inbox" & vbTab & "2" & vbLf & "Archive" & vbTab & "0")
        For Each list As String In {"settings", "filters", "popaccounts", "imports"}
            _site.WriteData("example.com/dave/" & list & ".txt", "")
        Next
        _site.WriteData("example.com/dave/syncmldevices.txt", devices)
    End Sub

    <Fact>
    Public Sub SavesSpamActionsAndKeepsFiltersAccountsDevicesAndImports()
        ' Two devices, each a name and a time, tab-separated. Removing the first must leave only
        ' Tablet.
        WriteMailbox("Phone" & vbTab & "2024-05-02 09:30" & vbLf & "Tablet" & vbTab & "2024-05-03 08:05")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("dave", "Options.aspx")
        ' Opens the Advanced section inside the options frame. The wait below holds until the
        ' frame has finished loading that page, so its controls exist.
        chromium.Run("GoToOptionsSection('Advanced.aspx#SpamFiltering');")
        chromium.WaitFor("var frame = OptionsFrame.window; return /Advanced/.test(frame.location.pathname) && frame.document.readyState == 'complete';")
        ' Turns spam filtering on, with the high action moving mail to Archive. Save is the outer
        ' options page's button, not the frame's.
        chromium.Run("var frame = OptionsFrame.window; frame.$('#chkSpamFiltering').prop('checked', true); frame.$('#HighAction').val('move').change(); frame.$('#HighActionDirectoryList').val('Archive');" &
                     "$('#SaveButton').click();")
        chromium.Open("Advanced.aspx")
        ' Reopened, the page shows what was saved. The folder list is enabled because the action
        ' is move.
        Assert.Equal("true move Archive false", chromium.Run("return [$('#chkSpamFiltering').prop('checked'), $('#HighAction').val(), $('#HighActionDirectoryList').val(), $('#HighActionDirectoryList').prop('disabled')].join(' ');"))

        ' Alerts are silenced so that none blocks the script. The steps add a filter and a POP
        ' account, remove the first device, and request an IMAP import with a password.
        chromium.Run("window.alert = function () { };" &
                     "$('#btnNewFilter').click(); $('#FilterDescription').val('Invoices'); $('#chkSubject').prop('checked', true); $('#txtSubject').val('invoice'); $('#FilterAction').val('move'); $('#FilterDirectory').val('Archive'); $('#btnFilterSave').click();" &
                     "$('#btnAddAccount').click(); $('#POPServer').val('pop.example.org'); $('#POPPort').val('110'); $('#POPUsername').val('dave'); $('#btnPOPOK').click();" &
                     "$('#SyncMLDeviceList input[type=radio]').first().prop('checked', true); $('#SyncMLDeviceList').next().click();" &
                     "$('#chkIMAP').click(); $('#txtPassword').val('secret'); $('#btnImportCardDAV').click();")
        chromium.Open("Advanced.aspx")
        Assert.Equal("Invoices|Move message to folder...", chromium.Run("return $('#FilterList tr:eq(1) td').slice(1).map(function () { return $(this).text(); }).get().join('|');"))
        Assert.Equal("pop.example.org|110|dave", chromium.Run("return $('#POPAccountList tr:eq(1) td').slice(1, 4).map(function () { return $(this).text(); }).get().join('|');"))
        Assert.Equal("Tablet2024-05-03 08:05", chromium.Run("return $('#SyncMLDeviceList tr').slice(1).text();"))
        ' The recorded line holds the form's arguments in order: the password, CardDAV unticked,
        ' then IMAP ticked and its server.
        Assert.Matches("Password=secret&CardDAV=0&.*&IMAP=1&IMAPServer=", ImportsRecorded())
        Assert.Empty(chromium.Errors())
    End Sub

    <Fact>
    Public Sub RefusesAFilterWithoutDescriptionAndAnImportOfNothing()
        WriteMailbox("")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("dave", "Advanced.aspx")
        ' A description of only a space counts as none, so the filter is refused with this alert
        ' and no row is added.
        Assert.Equal("Please enter a description for the filter.", chromium.Run("window.alert = function (text) { window.told = text; };" &
                     "$('#btnNewFilter').click(); $('#FilterDescription').val(' '); $('#btnFilterSave').click(); return told;"))
        Assert.Equal(0, chromium.Run("return $('#FilterList tr').length - 1;"))
        ' Pressing import with nothing ticked is refused in the browser, and nothing is recorded.
        Assert.Equal("Please tick contacts, calendar or messages to import.", chromium.Run("window.alert = function (text) { window.told = text; }; $('#btnImportCardDAV').click(); return told;"))
        Assert.Equal("", ImportsRecorded())
    End Sub

    <Fact>
    Public Sub EnablesOnlyTheSpamActionsOwnFields()
        WriteMailbox("")
        _site.Chromium.SignIn("dave", "Advanced.aspx")
        ' For copy only the folder list is enabled, for prefix-subject only the prefix text, and
        ' delete disables both.
        Assert.Equal("false,true true,false true,true", _site.Chromium.Run(
            "return ['copy', 'prefix-subject', 'delete'].map(function (action) { $('#LowAction').val(action).change(); return [$('#LowActionDirectoryList').prop('disabled'), $('#LowActionPrefixText').prop('disabled')].join(); }).join(' ');"))
    End Sub
End Class
