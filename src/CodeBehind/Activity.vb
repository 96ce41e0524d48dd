Namespace CylaTia.Clients.WebMail.Mondo
    Public Class Activity
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected optEventsDay As System.Web.UI.WebControls.DropDownList
        Protected lstEvents As System.Web.UI.WebControls.Repeater
        Protected pageform As System.Web.UI.HtmlControls.HtmlForm
    End Class
End Namespace
