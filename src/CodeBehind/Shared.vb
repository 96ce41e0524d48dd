Namespace CylaTia.Clients.WebMail
    Public Class _Shared
        Inherits CylaTia.Clients.WebMail.WebMailPage
    End Class
End Namespace
