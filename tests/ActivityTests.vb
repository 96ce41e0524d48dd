Imports System.Text.RegularExpressions

''' <summary>
''' Tests in this collection share the one Site fixture, which the constructor receives, and xUnit
''' does not run them in parallel with each other.
''' </summary>
<Collection("Site")>
Public Class ActivityTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    ''' <summary>
    ''' Writes a three-entry log over two days for arno, then signs arno in, so each test that calls
    ''' it starts from the same log.
    ''' </summary>
    Private Function SignInWithLog() As Browser
        ' Entries are date, time and text, one a line. The second entry holds markup, so the page
        ' must show it HTML-encoded.
        _site.WriteData("example.com/arno/activity.txt", "2024-05-02 09:14 Signed in" & vbLf & "2024-05-02 09:20 Sent <a> message" & vbLf & "2024-05-03 08:01 Signed out")
        Return _site.SignIn("arno", "example.com")
    End Function

    <Fact>
    Public Sub ListsTheDaysAndShowsTheFirstDaysEvents()
        Dim page As String = SignInWithLog().Page("Activity")
        Assert.Matches("<title>\s*Activity viewer\s*</title>", page)
        ' The first day in the log is selected by default. Only its entries show, as time then
        ' text, with the date cut off.
        Assert.Contains("<option selected=""selected"" value=""2024-05-02"">2024-05-02</option>", page)
        Assert.Contains("<option value=""2024-05-03"">2024-05-03</option>", page)
        Assert.Contains("<td>09:14 Signed in</td>", page)
        Assert.Contains("<td>09:20 Sent &lt;a&gt; message</td>", page)
        Assert.DoesNotContain("Signed out", page)

        ' A mailbox with no activity file gets an empty day list and an empty table.
        Dim empty As String = _site.SignIn("nolog", "example.com").Page("Activity")
        Assert.Matches("style=""width:auto;"">\s*</select>", empty)
        Assert.Matches("class=""ActivityData"">\s*</table>", empty)
    End Sub

    <Fact>
    Public Sub PostBackShowsTheChosenDayAndKeepsItSelected()
        Dim browser As Browser = SignInWithLog()
        Dim form As New Dictionary(Of String, String)
        ' Copies the page's hidden fields, decoding their HTML-encoded values, so the request
        ' below carries the form's state as the page wrote it.
        For Each field As Match In Regex.Matches(browser.Page("Activity"), "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            form(field.Groups(1).Value) = Net.WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        ' Choosing the second day must select it and show only its one entry.
        form("optEventsDay") = "2024-05-03"
        Dim page As String = browser.Get("Mondo/lang/sys/Forms/Activity.aspx", form)
        Assert.Contains("<option selected=""selected"" value=""2024-05-03"">2024-05-03</option>", page)
        Assert.Contains("<td>08:01 Signed out</td>", page)
        Assert.DoesNotContain("Signed in", page)
    End Sub

    <Fact>
    Public Sub WritesTheToolbarSliceOnlyWhileTheSummaryToolbarIsInUse()
        Dim browser As Browser = SignInWithLog()
        ' The style is absent until SummaryToolBar=1 is given. It then stays on later requests
        ' with no argument, until SummaryToolBar=0 drops it, so the choice is kept between
        ' requests from the same browser.
        Const toolbarStyle As String = "body.activity { padding-top: 32px; }"
        Assert.DoesNotContain(toolbarStyle, browser.Page("Activity"))
        Assert.Contains(toolbarStyle, browser.Page("Activity", "?SummaryToolBar=1"))
        Assert.Contains(toolbarStyle, browser.Page("Activity"))
        Assert.DoesNotContain(toolbarStyle, browser.Page("Activity", "?SummaryToolBar=0"))
    End Sub
End Class
