Namespace CylaTia.Clients.WebMail.Mondo
    Public Class ActivityChart
        Inherits CylaTia.Clients.WebMail.WebMailPage
        Protected Function GetThemedStyle() As String
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
