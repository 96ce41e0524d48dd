Imports CylaTia.Store

Namespace CylaTia.Clients.WebMail.Mondo
    Public Class Activity
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected optEventsDay As System.Web.UI.WebControls.DropDownList
        Protected lstEvents As System.Web.UI.WebControls.Repeater
        Protected pageform As System.Web.UI.HtmlControls.HtmlForm

        ''' <summary>
        ''' Lists the days of the mailbox's activity log (lines "DAY EVENT", in the log's order) and
        ''' shows the chosen day's events: the first day at first, after the list's postback the
        ''' day chosen there.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Dim log As String() = MailServer.MailboxList(Postoffice, Mailbox, "activity")
            If Not IsPostBack Then
                For Each day As String In log.Select(Function(line) line.Split(" "c)(0)).Distinct()
                    optEventsDay.Items.Add(day)
                Next
            End If
            lstEvents.DataSource = log.Where(Function(line) line.Split(" "c)(0) = optEventsDay.SelectedValue).
                Select(Function(line) New With {.Event = HttpUtility.HtmlEncode(line.Substring(line.IndexOf(" "c) + 1))})
            lstEvents.DataBind()
        End Sub
    End Class
End Namespace
