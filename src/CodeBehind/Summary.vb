Namespace CylaTia.Clients.WebMail.Mondo
    Public Class Summary
        Inherits CylaTia.Clients.WebMail.WebMailPage
    End Class
End Namespace
