Imports System.Globalization
Imports System.Text.RegularExpressions

<Collection("Site")>
Public Class StatisticsTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub WritesTheCurrentTimeAndTheSessionsTheme()
        ' An OLE Automation date is days since 30 December 1899 as a double. Taking one before the
        ' request and one after brackets the time the page wrote.
        Dim before As Double = DateTime.Now.ToOADate()
        Dim page As String = _site.SignIn("erin", "example.com", "&theme=Dark").Page("Statistics")
        ' The page writes its current time as such a number with a dot, so it is parsed with the
        ' invariant culture.
        Dim time As String = Regex.Match(page, "var dCurrentTime = ([\d.]+);").Groups(1).Value
        Assert.InRange(Double.Parse(time, CultureInfo.InvariantCulture), before, DateTime.Now.ToOADate())
        Assert.Contains("<title>Statistics</title>", page)
        Assert.Contains("ActivityChart.aspx?Theme=Dark&CDT=", page)
    End Sub

    <Fact>
    Public Sub DrawsOneBarADayWithItsCountUpToNow()
        Dim now As DateTime = DateTime.Now
        ' The entries are two on 2024-05-02, one on 2024-05-03, one a minute ago and one tomorrow.
        ' The future entry must be left out, leaving three bars.
        _site.WriteData("example.com/stats/activity.txt", String.Join(vbLf,
            "2024-05-02 09:14 Signed in", "2024-05-02 09:20 Sent a message", "2024-05-03 08:01 Signed in",
            now.AddMinutes(-1).ToString("yyyy-MM-dd HH:mm") & " Signed in", now.AddDays(1).ToString("yyyy-MM-dd HH:mm") & " Not yet"))
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("stats", "Statistics.aspx")
        ' For each row: cell 0 is the day, cell 2 the count, and cell 1's first child is the bar,
        ' whose style width is read.
        Const Rows As String = "var rows = $('iframe')[0].contentDocument.querySelectorAll('tr'); return $.map(rows, function (row) { return row.cells[0].textContent + ' ' + row.cells[2].textContent + ' ' + row.cells[1].firstChild.style.width; }).join('|');"
        ' Widths are relative to the busiest day: a count of 2 gives 100% and 1 gives 50%. The
        ' last date comes from the same minus-one-minute value, so it still matches just after
        ' midnight.
        Assert.Equal("2024-05-02 2 100%|2024-05-03 1 50%|" & now.AddMinutes(-1).ToString("yyyy-MM-dd") & " 1 50%", chromium.WaitFor(Rows))
        Assert.Equal("stats_bar", chromium.Run("return $('iframe')[0].contentDocument.querySelector('div').className;"))
        Assert.Empty(chromium.Errors())
    End Sub
End Class
