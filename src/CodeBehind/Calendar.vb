Namespace CylaTia.Clients.WebMail
    Public Class Calendar
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected CalendarSettingsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected dlStartWorkDay As System.Web.UI.WebControls.DropDownList
        Protected dlEndWorkDay As System.Web.UI.WebControls.DropDownList
        Protected dlCalendarView As System.Web.UI.WebControls.DropDownList
        Protected CalendarSettingsFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected PageBorder_Start1 As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected uscPageBorder_End1 As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected UscPageBorder_Start1 As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected uscPageBorder_End2 As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected generalform As System.Web.UI.HtmlControls.HtmlForm

        ''' <summary>Whether the mailbox may change its calendar settings (system setting).</summary>
        Protected Function AllowCalendarOptionEditing() As Boolean
            Return SettingEnabled("AllowCalendarOptionEditing")
        End Function

        ''' <summary>
        ''' Fills the work week's first and last day (the days of the week in the session's
        ''' language) and the default view, each with the mailbox's current value selected.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If IsPostBack Then Return
            Dim dayNames As String() = Globalization.CultureInfo.GetCultureInfo(CStr(Session("LANGUAGE"))).DateTimeFormat.DayNames
            For day As Integer = 0 To 6
                dlStartWorkDay.Items.Add(New System.Web.UI.WebControls.ListItem(dayNames(day), day.ToString()))
                dlEndWorkDay.Items.Add(New System.Web.UI.WebControls.ListItem(dayNames(day), day.ToString()))
            Next
            For Each view As String In {"Day", "Week", "Month"}
                dlCalendarView.Items.Add(New System.Web.UI.WebControls.ListItem(uscToken.GetText("[ME_TXT-" & view & "]", False), view))
            Next
            SelectValue(dlStartWorkDay, MailboxSetting("StartWorkDay"))
            SelectValue(dlEndWorkDay, MailboxSetting("EndWorkDay"))
            SelectValue(dlCalendarView, MailboxSetting("CalendarView"))
        End Sub
    End Class
End Namespace
