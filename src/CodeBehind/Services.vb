Imports CylaTia.Store

Namespace CylaTia.Clients.WebMail
    ''' <summary>
    ''' The services page: its title and logo from the system settings (PageTitle, ShowLogo), its
    ''' services from the mail server's services list (services.txt, one "name=address" a line).
    ''' </summary>
    Public Class Services
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected Function GetPageTitle() As String
            Return HttpUtility.HtmlEncode(MailServer.SystemSetting("PageTitle"))
        End Function

        ''' <summary>The image folder of the session's skin, ending with a slash.</summary>
        Protected Function GetImagePath() As String
            Return ResolveUrl("~/Mondo/Skins/" & HttpUtility.UrlPathEncode(CStr(Session("skin"))) & "/images/")
        End Function

        Protected Function IsDark() As Boolean
            Return String.Equals(GetCurrentTheme(), "Dark", StringComparison.OrdinalIgnoreCase)
        End Function

        Protected Function ShowLogo() As Boolean
            Return SettingEnabled("ShowLogo")
        End Function

        ''' <summary>Each listed service as a link to its address.</summary>
        Protected Function GetServicesHTML() As String
            Dim html As New System.Text.StringBuilder()
            For Each line As String In MailServer.ReadList("services.txt")
                Dim separator As Integer = line.IndexOf("="c)
                If separator > 0 Then
                    html.Append("<a class=""services_item"" href=""" & HttpUtility.HtmlAttributeEncode(line.Substring(separator + 1).Trim()) & """>" &
                                HttpUtility.HtmlEncode(line.Substring(0, separator).Trim()) & "</a>" & vbCrLf)
                End If
            Next
            Return html.ToString()
        End Function
    End Class
End Namespace
