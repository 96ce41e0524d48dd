Imports CylaTia.Store

Namespace CylaTia
    Public Module WebRequest

        ''' <summary>
        ''' The Facebook library script, from the address of system setting FacebookLibraryURL, for
        ''' the post office when its Facebook login is on (setting FacebookLogin of its settings
        ''' file, on unless empty, "0" or "false"); nothing without either.
        ''' The script runs after the page is parsed, so the page's own init is in place by then.
        ''' </summary>
        Public Function GetFacebookLibrary(account As String, unused As String) As String
            Dim value As String = Nothing
            MailServer.ReadValues(IO.Path.Combine(account, "settings.txt")).TryGetValue("FacebookLogin", value)
            Dim library As String = MailServer.SystemSetting("FacebookLibraryURL")
            If library = "" OrElse Not CylaTia.Clients.WebMail.WebMailPage.IsOn(If(value, "")) Then Return ""
            Return "<script type=""text/javascript"" defer=""defer"" src=""" & HttpUtility.HtmlAttributeEncode(library) & """></script>"
        End Function

    End Module

    Public Module StoreUtilities

        ''' <summary>The post office that serves the host name; empty when none does.</summary>
        Public Function GetAccountFromHostName(hostName As String) As String
            Return MailServer.PostofficeForHost(hostName)
        End Function

    End Module
End Namespace
