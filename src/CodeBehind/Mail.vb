Namespace CylaTia.Clients.WebMail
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
        Protected SelectedEditor As CylaTia.WebMail.Configuration.EditorSelection
        Protected bIdentitiesEnabled As Boolean

        Protected Function GetVirtualApplicationPath() As String
            Throw New NotImplementedException()
        End Function

        Protected Function Editor_PageVariableInitialisation(value As Boolean) As String
            Throw New NotImplementedException()
        End Function

        Protected Function SpellcheckOnSendLicensed() As Boolean
            Throw New NotImplementedException()
        End Function

        Protected Function AddNewContactsLicensed() As Boolean
            Throw New NotImplementedException()
        End Function

        Protected Function AutoResponderRestrictionsEnabled() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
