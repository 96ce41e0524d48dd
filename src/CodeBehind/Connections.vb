Namespace CylaTia.Clients.WebMail.Mondo
    Public Class Connections
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected PageBorder_Start1 As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected uscPageBorder_End1 As ASP.mondo_lang_controls_uscpageborder_end_ascx
    End Class
End Namespace
