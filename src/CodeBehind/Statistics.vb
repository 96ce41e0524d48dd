Namespace CylaTia.Clients.WebMail.Mondo
    ''' <summary>
    ''' Adds no members of its own, so it behaves exactly as WebMailPage does.
    ''' </summary>
    Public Class Statistics
        Inherits CylaTia.Clients.WebMail.WebMailPage
    End Class
End Namespace
