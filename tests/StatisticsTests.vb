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
        Dim before As Double = DateTime.Now.ToOADate()
        Dim page As String = _site.SignIn("erin", "example.com", "&theme=Dark").Page("Statistics")
        Dim time As String = Regex.Match(page, "var dCurrentTime = ([\d.]+);").Groups(1).Value
        Assert.InRange(Double.Parse(time, CultureInfo.InvariantCulture), before, DateTime.Now.ToOADate())
        Assert.Contains("<title>Statistics</title>", page)
        Assert.Contains("ActivityChart.aspx?Theme=Dark&CDT=", page)
    End Sub
End Class
