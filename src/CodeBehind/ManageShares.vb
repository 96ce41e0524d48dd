Namespace CylaTia.Clients.WebMail.Mondo
    ''' <summary>
    ''' Declares nothing of its own beyond inheriting WebMailPage.
    ''' </summary>
    Public Class ManageShares
        Inherits CylaTia.Clients.WebMail.WebMailPage
    End Class
End Namespace
