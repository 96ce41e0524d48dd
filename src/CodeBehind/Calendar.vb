Imports CylaTia.Store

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
        ''' language) and the default view, each with the mailbox's current value selected, and
        ''' hands the page's script its other values.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            RegisterCalendarOptions()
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

        ''' <summary>
        ''' Hands the page's script what it cannot read through the servlet, as CalendarOptions:
        ''' the mailbox's WorkDaysOnly and PublishedAccessMode settings, the calendars the post
        ''' office's other mailboxes share with it ([owner, calendar, access]) and the texts of
        ''' the script's labels in the session's language.
        ''' </summary>
        Private Sub RegisterCalendarOptions()
            Dim options As New Dictionary(Of String, Object) From {
                {"WorkDaysOnly", IsOn(MailboxSetting("WorkDaysOnly"))},
                {"PublishedAccessMode", MailboxSetting("PublishedAccessMode")},
                {"SharedWithMailbox", SharedWithMailbox()},
                {"Texts", ScriptTexts("Calendar", "Mailbox", "AccessLevelLabel", "Remove", "AddShare")}}
            Dim json As String = New System.Web.Script.Serialization.JavaScriptSerializer().Serialize(options).Replace("</", "<\/")
            ClientScript.RegisterStartupScript(GetType(Calendar), "CalendarOptions", "var CalendarOptions = " & json & ";", True)
        End Sub

        ''' <summary>The calendars the post office's other mailboxes share with this one: [owner, calendar, access] from each owner's shares list.</summary>
        Private Function SharedWithMailbox() As String()()
            Dim found As New List(Of String())
            Dim postofficeFolder As String = IO.Path.Combine(MailServer.Folder(), Postoffice)
            If Not IO.Directory.Exists(postofficeFolder) Then Return found.ToArray()
            For Each owner As String In IO.Directory.GetDirectories(postofficeFolder).Select(Function(folder) IO.Path.GetFileName(folder))
                If owner.Equals(Mailbox, StringComparison.OrdinalIgnoreCase) Then Continue For
                For Each entry As String In MailServer.MailboxList(Postoffice, owner, "shares")
                    Dim fields As String() = entry.Split(ControlChars.Tab)
                    If fields.Length = 3 AndAlso fields(0) = "Calendar" AndAlso fields(1).Equals(Mailbox, StringComparison.OrdinalIgnoreCase) Then found.Add({owner, fields(0), fields(2)})
                Next
            Next
            Return found.ToArray()
        End Function
    End Class
End Namespace
