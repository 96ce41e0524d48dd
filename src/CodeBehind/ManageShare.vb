Namespace CylaTia.Clients.WebMail.Mondo
    ''' <summary>
    ''' Adds no members; all of its behaviour comes from WebMailPage.
    ''' </summary>
    Public Class ManageShare
        Inherits CylaTia.Clients.WebMail.WebMailPage
    End Class
End Namespace
