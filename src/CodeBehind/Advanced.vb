Imports CylaTia.Store

Namespace CylaTia.Clients.WebMail
    ''' <summary>
    ''' Options page whose sections each sit between a start and an end border control. It adds the
    ''' script translations control to the head on every request and fills the import section's
    ''' defaults from system settings in OnLoad.
    ''' </summary>
    Public Class Advanced
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected Head1 As System.Web.UI.HtmlControls.HtmlHead
        Protected SpamFilteringFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected SpamFilteringFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected MailboxFilteringFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected MailboxFilteringFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected MailboxFilteringPropertiesFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected MailboxFilteringPropertiesFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected POPRetrievalAccountsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected POPRetrievalAccountsFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected POPRetrievalPropertiesFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected POPRetrievalPropertiesFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected SyncMLDevicesFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected SyncMLDevicesFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected ActiveSyncDevicesFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected ActiveSyncDevicesFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected DeviceDetectionFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected DeviceDetectionFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected ImportFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected ImportFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        ''' <summary>
        ''' Set in OnLoad on every request, postback or not, so the markup always renders the
        ''' server's current values; they hold nothing until OnLoad has run.
        ''' </summary>
        Protected defaultCardDAVURL As String
        Protected defaultCalDAVURL As String
        Protected defaultIMAPServer As String
        Protected defaultIMAPPort As String
        ''' <summary>
        ''' Kept as the setting's text, like the port, not parsed into a Boolean or a number.
        ''' </summary>
        Protected defaultIMAPSSL As String

        ''' <summary>Hands the language's texts to the page's script, for the messages it shows, with the scripts the head includes.</summary>
        Protected Overrides Sub OnInit(e As EventArgs)
            MyBase.OnInit(e)
            ' Added on every request because dynamically added controls are not recreated by
            ' ASP.NET on postback. It comes after the base init, which must already have set up
            ' ScriptsInclude for its Controls collection to be reachable.
            ScriptsInclude.Controls.Add(New ASP.mondo_lang_controls_scripttranslationsarray_ascx())
        End Sub

        ''' <summary>The import section's starting values, from the mail server's settings of this request.</summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            defaultCardDAVURL = MailServer.SystemSetting("CardDAVURL")
            defaultCalDAVURL = MailServer.SystemSetting("CalDAVURL")
            defaultIMAPServer = MailServer.SystemSetting("IMAPServer")
            defaultIMAPPort = MailServer.SystemSetting("IMAPPort")
            defaultIMAPSSL = MailServer.SystemSetting("IMAPSSL")
        End Sub

        ''' <summary>
        ''' Gates the import section; OnLoad fills that section's defaults whether or not import is
        ''' allowed.
        ''' </summary>
        Protected Function AllowImport() As Boolean
            Return SettingEnabled("AllowImport")
        End Function

        ''' <summary>
        ''' True only when SettingEnabled judges the system setting ShowEASManagement to be on.
        ''' </summary>
        Protected Function ShowEASManagement() As Boolean
            Return SettingEnabled("ShowEASManagement")
        End Function
    End Class
End Namespace
