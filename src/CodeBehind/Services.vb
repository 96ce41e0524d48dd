Namespace CylaTia.Clients.WebMail
    Public Class Services
        Inherits CylaTia.Clients.WebMail.WebMailPage
        Protected Function GetPageTitle() As String
            Throw New NotImplementedException()
        End Function

        Protected Function GetImagePath() As String
            Throw New NotImplementedException()
        End Function

        Protected Function IsDark() As Boolean
            Throw New NotImplementedException()
        End Function

        Protected Function ShowLogo() As Boolean
            Throw New NotImplementedException()
        End Function

        Protected Function GetServicesHTML() As String
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
