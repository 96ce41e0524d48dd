Namespace CylaTia.Clients.WebMail.Mondo
    ''' <summary>The options menu: its sections follow the mail server's settings, read on each request.</summary>
    Public Class OptionsPages
        Inherits CylaTia.Clients.WebMail.WebMailPage

        ''' <summary>Identities and Signatures are listed instead of the single Email Signature entry.</summary>
        Protected ReadOnly Property bIdentitiesEnabled As Boolean
            Get
                Return SettingEnabled("IdentitiesEnabled")
            End Get
        End Property

        ''' <summary>Attribute text for the page's html tag: the session's theme as its class.</summary>
        Protected Function GetThemeStyle() As String
            Return "class=""" & HttpUtility.HtmlAttributeEncode(GetCurrentTheme()) & """"
        End Function

        Protected Function AllowImport() As Boolean
            Return SettingEnabled("AllowImport")
        End Function
    End Class
End Namespace
