''' <summary>
''' Checks the mailbox Calendar options page in two ways: its server-rendered HTML, fetched after a
''' plain sign-in, and its live behaviour in the Chromium driver. Each test first writes system.txt
''' and, where needed, per-mailbox files through the shared Site fixture, so what the page shows
''' comes from those files. Tests that save through the browser read the result back by reloading,
''' by a fresh server-rendered fetch, or from the files under MailServerFolder. As a class in the
''' "Site" xUnit collection it shares one Site and never runs in parallel with the other classes
''' that rewrite system.txt.
''' </summary>
<Collection("Site")>
Public Class CalendarTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheSettingsListsWithTheMailboxValuesAndBothSections()
        ' Editing must be allowed for the work-day and view lists to be rendered at all; the next
        ' test turns it off.
        _site.WriteData("system.txt", "AllowCalendarOptionEditing=1")
        ' Day numbers count from Sunday as 0, as the asserts below show: 2 selects Tuesday and 4
        ' selects Thursday.
        _site.WriteData("example.com/carla/settings.txt", "StartWorkDay=2" & vbLf & "EndWorkDay=4" & vbLf & "CalendarView=Month")
        Dim page As String = _site.SignIn("carla", "example.com").Page("Calendar")
        Assert.Matches("<title>\s*Calendar\s*</title>", page)
        Assert.Contains("Start work day:", page)
        Assert.Contains("<option selected=""selected"" value=""2"">Tuesday</option>", page)
        Assert.Contains("<option selected=""selected"" value=""4"">Thursday</option>", page)
        Assert.Contains("<option selected=""selected"" value=""Month"">Month</option>", page)
        ' Split yields one more piece than there are separators, so Length - 1 counts the
        ' help-linked boxes: two boxes give three pieces and so 2.
        Assert.Equal(2, Split(page, "<div class=""pageborder"" style=""width:420px""><a class=""pageborder_help"" target=""_blank"" href=""/Mondo/Help/Published_Calendars.htm"">").Length - 1)
        Assert.Contains("Share calendars", page)
        Assert.Contains("<option value=""3"">No access to others</option>", page)
        Assert.DoesNotContain("[ME_TXT-", page)
    End Sub

    <Fact>
    Public Sub HidesTheSettingsWhileOptionEditingIsNotAllowed()
        _site.WriteData("system.txt", "AllowCalendarOptionEditing=0")
        Dim page As String = _site.SignIn("carla", "example.com").Page("Calendar")
        Assert.DoesNotContain("id=""dlStartWorkDay""", page)
        Assert.DoesNotContain("Work days only", page)
        Assert.Contains("Access to published calendars", page)
    End Sub

    <Fact>
    Public Sub SharesTheCalendarAndUpdatesItsPublishedAccessInTheBrowser()
        _site.WriteData("system.txt", "AllowCalendarOptionEditing=1")
        _site.WriteData("example.com/carla/settings.txt", "PublishedAccessMode=1")
        ' Each shares line is folder, mailbox and access level, tab-separated; only Calendar lines
        ' reach the page, so carla's Inbox share to erin is never listed but must survive the
        ' save.
        _site.WriteData("example.com/carla/shares.txt", "Inbox" & vbTab & "erin" & vbTab & "1" & vbLf & "Calendar" & vbTab & "erin" & vbTab & "1")
        ' Of dave's lines only his Calendar share to carla appears in carla's shared-calendars
        ' table; level 2 shows as Full access, while level 1 reads Read only access.
        _site.WriteData("example.com/dave/shares.txt", String.Join(vbLf, "Calendar" & vbTab & "carla" & vbTab & "2", "Inbox" & vbTab & "carla" & vbTab & "1", "Calendar" & vbTab & "erin" & vbTab & "1"))
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("carla", "Calendar.aspx#CalendarPublishing")
        ' Each row's text is taken whole, so cell texts run together and header rows appear too,
        ' e.g. "CalendarerinRead only access".
        Dim rows As String = "return $('#CalendarSharesTable tr, #SharedCalendarsTable tr').map(function () { return $(this).text(); }).get().join('|');"
        Assert.Equal("CalendarMailboxAccess level|CalendarerinRead only access|MailboxCalendarAccess level|daveCalendarFull access", chromium.Run(rows))
        ' ShareAccess is not reset between the two adds, so finn also gets level 2; adding erin
        ' again must replace her row rather than add a second one.
        chromium.Run("$('#ShareMailbox').val('erin'); $('#ShareAccess').val('2'); $('#btnAddShare').click(); $('#ShareMailbox').val('finn'); $('#btnAddShare').click();" &
                     "$('#PublishedAccessMode').val('3'); $('input[value=Update]').click();")
        ' Reloading proves the shares and the mode were saved, not just shown.
        chromium.Open("Calendar.aspx")
        Assert.Equal("CalendarMailboxAccess level|CalendarerinFull access|CalendarfinnFull access|MailboxCalendarAccess level|daveCalendarFull access", chromium.Run(rows))
        Assert.Equal("3", chromium.Run("return $('#PublishedAccessMode').val();"))
        ' The first input in the table belongs to erin's row, the first after the header; the
        ' check after it reads the live page without reloading.
        chromium.Run("$('#CalendarSharesTable input:first').click();")
        Assert.Equal("CalendarMailboxAccess level|CalendarfinnFull access", chromium.Run(rows.Replace(", #SharedCalendarsTable tr", "")))
        ' SignIn cleared the log, so this covers only errors logged during this test.
        Assert.Empty(chromium.Errors())
        Assert.Contains("Inbox" & vbTab & "erin" & vbTab & "1", File.ReadAllText(Path.Combine(_site.MailServerFolder, "example.com/carla/shares.txt")))
    End Sub

    <Fact>
    Public Sub OptionsSaveStoresTheCalendarSettingsUnderTheNamesThePageReads()
        _site.WriteData("system.txt", "AllowCalendarOptionEditing=1")
        _site.WriteData("example.com/carla/settings.txt", "StartWorkDay=1" & vbLf & "CalendarView=Week")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("carla", "Options.aspx")
        chromium.Run("GoToOptionsSection('Calendar.aspx');")
        ' The lists exist only once the framed page has loaded and built its shares table; setting
        ' values earlier would touch nothing.
        chromium.WaitFor("var frame = document.getElementById('OptionsFrame').contentWindow; return /Calendar/.test(frame.location.pathname) && frame.document.readyState == 'complete' && frame.$('#CalendarSharesTable tr').length > 0;")
        chromium.Run("var frame = document.getElementById('OptionsFrame').contentWindow; frame.$('#dlStartWorkDay').val('3'); frame.$('#dlEndWorkDay').val('6'); frame.$('#dlCalendarView').val('Month'); frame.$('#WorkDaysOnly').prop('checked', true); SaveOptions();")
        ' A separate plain sign-in reads the server-rendered page, so the asserts see what was
        ' stored, not the browser's own state.
        Dim page As String = _site.SignIn("carla", "example.com").Page("Calendar")
        Assert.Contains("<option selected=""selected"" value=""3"">Wednesday</option>", page)
        Assert.Contains("<option selected=""selected"" value=""6"">Saturday</option>", page)
        Assert.Contains("<option selected=""selected"" value=""Month"">Month</option>", page)
        Assert.Contains("""WorkDaysOnly"":true", page)
    End Sub
End Class
