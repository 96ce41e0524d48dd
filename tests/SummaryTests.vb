''' <summary>
''' Checks the account summary page. The session's user and postoffice must appear in script
''' variables and the labels must be translated. In Chromium, unread counts, disk usage, startup
''' page, coming appointments and today's tasks must be read from the user's files in the mail
''' server folder.
''' </summary>
<Collection("Site")>
Public Class SummaryTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheSignedInUserAndTranslatedLabels()
        Dim page As String = _site.SignIn("alice", "example.com").Page("Summary")
        Assert.Contains("var sUser = 'alice';", page)
        Assert.Contains("var sPostoffice = 'example.com", page)
        Assert.Contains("<title>Account summary</title>", page)
        Assert.DoesNotContain("[ME_TXT-", page)
    End Sub

    <Fact>
    Public Sub ShowsTheCountsUsageStartupPageAndWhatComesNext()
        ' day(n) gives the date n days from now in the yyyy-MM-dd form the data files use.
        Dim day As Func(Of Integer, String) = Function(days) DateTime.Now.AddDays(days).ToString("yyyy-MM-dd")
        ' Drafts has 9, but only the Inbox and Junk E-mail counts are expected on the page.
        _site.WriteData("example.com/summ/folders.txt", "Inbox" & vbTab & "5" & vbLf & "Junk E-mail" & vbTab & "2" & vbLf & "Drafts" & vbTab & "9")
        ' Used 150 of 150 + 350 = 500 gives the expected 30%, and both sizes are shown in MB.
        _site.WriteData("example.com/summ/usage.txt", "Used=150" & vbLf & "Available=350")
        _site.WriteData("example.com/summ/settings.txt", "StartupPage=Calendar")
        ' Appointments are written out of order, with one in the past. Only future ones are
        ' expected, sorted: tomorrow's, then the day after's.
        _site.WriteData("example.com/summ/appointments.txt", day(2) & " 10:00" & vbTab & "Later" & vbLf & day(-1) & " 10:00" & vbTab & "Past" & vbLf & day(1) & " 09:00" & vbTab & "Sooner")
        _site.WriteData("example.com/summ/tasks.txt", day(-1) & vbTab & "Overdue" & vbLf & day(0) & vbTab & "Due today")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("summ", "Summary.aspx")
        Assert.Equal("5|2|150 MB|350 MB|30%|Calendar", chromium.Run(
            "return $.map(['#lInboxUnread', '#lJunkUnread', '#lUsage', '#lSpaceAvail', '#lUsagePercent', '#lStartupPage'], function (id) { return $(id).text(); }).join('|');"))
        Assert.Equal(day(1) & " 09:00 Sooner|" & day(2) & " 10:00 Later", chromium.Run("return $('#lAppointments tr').map(function () { return this.cells[0].textContent + ' ' + this.cells[1].textContent; }).get().join('|');"))
        ' td 3 would hold a second task's title. It must be empty, so the overdue task is not
        ' listed.
        Assert.Equal("Due today", chromium.Run("return $('#lTasks td:eq(1)').text() + $('#lTasks td:eq(3)').text();"))
        Assert.Empty(chromium.Errors())
    End Sub
End Class
