Namespace CylaTia.Clients.WebMail.Mondo
    ''' <summary>
    ''' The account summary. Its script reads the mailbox's files through the request servlet; the
    ''' startup page's text, in the session's language, comes from here.
    ''' </summary>
    Public Class Summary
        Inherits CylaTia.Clients.WebMail.WebMailPage

        ''' <summary>Hands the page's script the startup page's text (sStartupPage): the setting holds the start view's language token without brackets.</summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Dim startupPage As String = MailboxSetting("StartupPage")
            If startupPage <> "" Then startupPage = uscToken.GetText("[ME_TXT-" & startupPage & "]", False)
            ScriptsInclude.Controls.Add(New System.Web.UI.LiteralControl("<script type=""text/javascript"">var sStartupPage = '" & HttpUtility.JavaScriptStringEncode(startupPage) & "';</script>"))
        End Sub
    End Class
End Namespace
