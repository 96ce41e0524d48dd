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
        Protected Function AllowCalendarOptionEditing() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
