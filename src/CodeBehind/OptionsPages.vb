Namespace CylaTia.Clients.WebMail.Mondo
    Public Class OptionsPages
        Inherits CylaTia.Clients.WebMail.WebMailPage
        Protected bIdentitiesEnabled As Boolean

        Protected Function GetThemeStyle() As String
            Throw New NotImplementedException()
        End Function

        Protected Function AllowImport() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
