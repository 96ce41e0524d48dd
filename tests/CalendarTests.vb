<Collection("Site")>
Public Class CalendarTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheSettingsListsWithTheMailboxValuesAndBothSections()
        _site.WriteData("system.txt", "AllowCalendarOptionEditing=1")
        _site.WriteData("example.com/carla/settings.txt", "StartWorkDay=2" & vbLf & "EndWorkDay=4" & vbLf & "CalendarView=Month")
        Dim page As String = _site.SignIn("carla", "example.com").Page("Calendar")
        Assert.Matches("<title>\s*Calendar\s*</title>", page)
        Assert.Contains("Start work day:", page)
        Assert.Contains("<option selected=""selected"" value=""2"">Tuesday</option>", page)
        Assert.Contains("<option selected=""selected"" value=""4"">Thursday</option>", page)
        Assert.Contains("<option selected=""selected"" value=""Month"">Month</option>", page)
        Assert.Equal(2, Split(page, "<div class=""pageborder"" style=""width:420px""><a class=""pageborder_help"" target=""_blank"" href=""/Mondo/Help/Published_Calendars.htm"">").Length - 1)
        Assert.Contains("Share calendars", page)
        Assert.Contains("<option value=""3"">No access to others</option>", page)
        Assert.DoesNotContain("[ME_TXT-", page)
    End Sub

    <Fact>
    Public Sub HidesTheSettingsWhileOptionEditingIsNotAllowed()
        _site.WriteData("system.txt", "AllowCalendarOptionEditing=0")
        Dim page As String = _site.SignIn("carla", "example.com").Page("Calendar")
        Assert.DoesNotContain("dlStartWorkDay", page)
        Assert.DoesNotContain("Work days only", page)
        Assert.Contains("Access to published calendars", page)
    End Sub
End Class
