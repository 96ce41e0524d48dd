Namespace CylaTia.Clients.WebMail.Mondo
    Public Class ActivityChart
        Inherits CylaTia.Clients.WebMail.WebMailPage

        ''' <summary>The stylesheet link of the session's theme, beside the skin's stylesheet.</summary>
        Protected Function GetThemedStyle() As String
            Return "<link rel=""stylesheet"" type=""text/css"" href=""" & Page.ResolveUrl("~/Mondo/Skins/" & HttpUtility.UrlPathEncode(CStr(Session("skin"))) & "/" & HttpUtility.UrlPathEncode(GetCurrentTheme()) & ".css") & """ />"
        End Function
    End Class
End Namespace
