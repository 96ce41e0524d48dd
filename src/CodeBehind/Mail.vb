Namespace CylaTia.Clients.WebMail
    ''' <summary>
    ''' Mail options page covering the editor, auto response, redirection, identities, signatures
    ''' and the white and black lists. Its server controls get the mailbox's values on the first
    ''' request only. Fields the script owns get their values through oMailSettings on every
    ''' request.
    ''' </summary>
    Public Class Mail
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected EditorFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected chkSpellcheck As System.Web.UI.WebControls.CheckBox
        Protected optFont As System.Web.UI.WebControls.DropDownList
        Protected txtEditorFontSize As System.Web.UI.WebControls.TextBox
        Protected chkAddNewContact As System.Web.UI.WebControls.CheckBox
        Protected EditorFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected AutoResponseFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected chkEnableAutoResponse As System.Web.UI.WebControls.CheckBox
        Protected txtSubject As System.Web.UI.WebControls.TextBox
        Protected txtAutoResponse As System.Web.UI.WebControls.TextBox
        Protected chkEnableOOFRestriction As System.Web.UI.WebControls.CheckBox
        Protected AutoResponseFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected MailboxRedirectionFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected chkRedirect As System.Web.UI.WebControls.CheckBox
        Protected txtRedirect As System.Web.UI.WebControls.TextBox
        Protected chkKeepCopy As System.Web.UI.WebControls.CheckBox
        Protected MailboxRedirectionFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected IdentitiesFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected UscPageBorder_End1 As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected IdentityPropsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected UscPageBorder_End2 As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected SignaturesFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected UscPageBorder_End3 As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected SignaturePropsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected txtIdentitySignatureText As System.Web.UI.WebControls.TextBox
        Protected UscPageBorder_End4 As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected EmailSignatureFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected chkAutoSignature As System.Web.UI.WebControls.CheckBox
        Protected txtSignatureText As System.Web.UI.WebControls.TextBox
        Protected EmailSignatureFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected WhiteListFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected WhiteListFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected BlackListFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected BlackListFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected genform As System.Web.UI.HtmlControls.HtmlForm
        ''' <summary>
        ''' Stays at the enum's default when the system setting cannot be parsed, because
        ''' Enum.TryParse sets its output to the default on failure.
        ''' </summary>
        Protected SelectedEditor As CylaTia.WebMail.Configuration.EditorSelection
        ''' <summary>
        ''' Set in OnLoad on every request; the markup reads it while rendering.
        ''' </summary>
        Protected bIdentitiesEnabled As Boolean

        ''' <summary>The fonts the editor font list offers.</summary>
        Private Shared ReadOnly EditorFonts As String() = {"Arial", "Courier New", "Georgia", "Tahoma", "Times New Roman", "Verdana"}

        ''' <summary>
        ''' Reads the configured editor and the identities setting, and on first request shows the
        ''' mailbox's current settings in the form's controls.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            ' The True argument ignores case, so a member name in any case matches. A numeric
            ' string also parses, even one no member has.
            [Enum].TryParse(CylaTia.Store.MailServer.SystemSetting("SelectedEditor"), True, SelectedEditor)
            bIdentitiesEnabled = SettingEnabled("IdentitiesEnabled")
            ' Runs before the postback return, so the script gets its texts and settings on
            ' postbacks too.
            RegisterScriptValues()
            ' On postback the controls keep what the user posted; filling them again here would
            ' overwrite that input with the stored values.
            If IsPostBack Then Return
            chkSpellcheck.Checked = MailboxSettingOn("Spellcheck")
            ' The fonts are added only on the first request, so the list relies on its saved state
            ' to keep its items on postback.
            For Each font As String In EditorFonts
                optFont.Items.Add(font)
            Next
            SelectValue(optFont, MailboxSetting("EditorFont"))
            ' The stored size is shown as text, unchecked and unconverted.
            txtEditorFontSize.Text = MailboxSetting("EditorFontSize")
            chkAddNewContact.Checked = MailboxSettingOn("AddNewContacts")
            chkEnableAutoResponse.Checked = MailboxSettingOn("AutoResponse")
            txtSubject.Text = MailboxSetting("AutoResponseSubject")
            txtAutoResponse.Text = MailboxSetting("AutoResponseMessage")
            ' Only the restriction flag is a server control; its start and finish times reach the
            ' page through oMailSettings in RegisterScriptValues.
            chkEnableOOFRestriction.Checked = MailboxSettingOn("AutoResponseRestriction")
            chkRedirect.Checked = MailboxSettingOn("Redirect")
            txtRedirect.Text = MailboxSetting("RedirectAddress")
            chkKeepCopy.Checked = MailboxSettingOn("RedirectKeepCopy")
            chkAutoSignature.Checked = MailboxSettingOn("AutoSignature")
            txtSignatureText.Text = MailboxSetting("SignatureText")
        End Sub

        ''' <summary>
        ''' Hands the page's script the language's texts it shows (oMailTexts) and the
        ''' mailbox's settings of the fields that are no server controls (oMailSettings): the
        ''' compose format, the new-window box and the auto response's restriction times.
        ''' </summary>
        Private Sub RegisterScriptValues()
            Dim json As New System.Web.Script.Serialization.JavaScriptSerializer()
            Dim texts As Dictionary(Of String, String) = ScriptTexts("Edit", "EnterSenderOrDomain", "Remove")
            ' Values are typed Object because they mix strings and a Boolean. NewWindow serializes
            ' as true or false, and the others serialize as strings.
            Dim settings As New Dictionary(Of String, Object) From {
                {"ComposeFormat", MailboxSetting("ComposeFormat")}, {"NewWindow", MailboxSettingOn("NewWindow")},
                {"AutoResponseStartTime", MailboxSetting("AutoResponseStartTime")}, {"AutoResponseFinishTime", MailboxSetting("AutoResponseFinishTime")}}
            ' Both variables share one startup block under one key, so a second registration in
            ' the same request with this type and key is ignored.
            ClientScript.RegisterStartupScript(GetType(Mail), "ScriptValues", "var oMailTexts = " & json.Serialize(texts) & ";" & vbCrLf & "var oMailSettings = " & json.Serialize(settings) & ";", True)
        End Sub

        ''' <summary>
        ''' Reads a mailbox setting as a flag through IsOn; every check box and NewWindow use this.
        ''' </summary>
        Private Function MailboxSettingOn(name As String) As Boolean
            Return IsOn(MailboxSetting(name))
        End Function

        ''' <summary>The application's virtual path, ending in "/".</summary>
        Protected Function GetVirtualApplicationPath() As String
            ' A site-root application, "/", stays "/", while "/webmail" becomes "/webmail/".
            Return VirtualPathUtility.AppendTrailingSlash(Request.ApplicationPath)
        End Function

        ''' <summary>
        ''' The page's script variables for the configured editor: its name, and whether it has
        ''' loaded yet.
        ''' </summary>
        Protected Function Editor_PageVariableInitialisation(loaded As Boolean) As String
            ' ToString gives the member's name, or the number when the value has no name. For
            ' example, loaded False yields the editor line followed by "var bEditorLoaded =
            ' false;" and a line break.
            Return "var sEditor = '" & SelectedEditor.ToString() & "';" & vbCrLf & "var bEditorLoaded = " & If(loaded, "true", "false") & ";" & vbCrLf
        End Function

        Protected Function SpellcheckOnSendLicensed() As Boolean
            ' Asks the licence by feature name rather than the mail server settings;
            ' AddNewContactsLicensed below works the same way.
            Return CylaTia.Licensing.Licence.IsLicensed("SpellcheckOnSend")
        End Function

        Protected Function AddNewContactsLicensed() As Boolean
            Return CylaTia.Licensing.Licence.IsLicensed("AddNewContacts")
        End Function

        Protected Function AutoResponderRestrictionsEnabled() As Boolean
            ' A system setting, unlike the licence checks above it.
            Return SettingEnabled("AutoResponderRestrictionsEnabled")
        End Function
    End Class
End Namespace
