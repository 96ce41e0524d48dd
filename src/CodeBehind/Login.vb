Imports CylaTia.Store

Namespace CylaTia.Clients.WebMail
    ''' <summary>
    ''' The login options: password, two-factor authentication (system setting
    ''' AllowTwoFactorAuthentication) and Facebook login (ShowFacebookLogin, FaceBookAppId), with
    ''' the signed-in mailbox's own settings, all read on each request.
    ''' </summary>
    Public Class Login
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected LoginFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected LoginFeedBack As System.Web.UI.WebControls.Label
        Protected LoginFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected TwoFactorFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected TwoFactorFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected FacebookFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected FacebookFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected passform As System.Web.UI.HtmlControls.HtmlForm

        ''' <summary>The signed-in mailbox's settings, its two-factor ones among them.</summary>
        Protected ReadOnly Property Params As Dictionary(Of String, String)
            Get
                Return MailServer.ReadValues(IO.Path.Combine(Postoffice, Mailbox, "settings.txt"))
            End Get
        End Property

        ''' <summary>The mailbox's Facebook binding status (mailbox setting AccessTokenBindingStatus, 0 when unset); a number, so valid script as written.</summary>
        Protected ReadOnly Property lAccessTokenBindingStatus As Long
            Get
                Dim status As Long
                Long.TryParse(MailboxSetting("AccessTokenBindingStatus"), status)
                Return status
            End Get
        End Property

        Protected Function AllowTwoFactorAuthentication() As Boolean
            Return SettingEnabled("AllowTwoFactorAuthentication")
        End Function

        Protected Function ShowFacebookLogin() As Boolean
            Return SettingEnabled("ShowFacebookLogin")
        End Function

        ''' <summary>The app id, encoded for the script string the page writes it into.</summary>
        Protected Function GetFaceBookAppId() As String
            Return HttpUtility.JavaScriptStringEncode(MailServer.SystemSetting("FaceBookAppId"))
        End Function

        ''' <summary>
        ''' Hands the page's script the password form's texts in the session's language, as
        ''' LoginTexts, and on the form's postback changes the password.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Dim texts As Dictionary(Of String, String) = ScriptTexts("CurrentPassword", "NewPassword", "ConfirmNewPassword", "ChangePassword")
            ClientScript.RegisterStartupScript(GetType(Login), "LoginTexts", "var LoginTexts = " & New System.Web.Script.Serialization.JavaScriptSerializer().Serialize(texts) & ";", True)
            If Not IsPostBack Then Return
            If Request.Form("ME_VALIDATIONTOKEN") <> CStr(Session("ME_VALIDATIONTOKEN")) Then
                Response.StatusCode = 403
                Response.End()
            End If
            ChangePassword(Request.Form("CurrentPassword"), Request.Form("NewPassword"), Request.Form("ConfirmNewPassword"))
        End Sub

        ''' <summary>
        ''' Stores the new password when the current one is the mailbox's and the new one is not
        ''' empty and given twice alike; LoginFeedBack says what happened.
        ''' </summary>
        Private Sub ChangePassword(current As String, newPassword As String, confirmation As String)
            Dim result As String
            If current <> MailServer.MailboxPassword(Postoffice, Mailbox) Then
                result = "PasswordWrong"
            ElseIf newPassword = "" Then
                result = "PasswordEmpty"
            ElseIf newPassword <> confirmation Then
                result = "PasswordMismatch"
            Else
                MailServer.SetMailboxPassword(Postoffice, Mailbox, newPassword)
                result = "PasswordChanged"
            End If
            LoginFeedBack.Text = uscToken.GetText("[ME_TXT-" & result & "]", True)
        End Sub

        ''' <summary>The named setting as a text field holding its value. The page passes False for the flag, and no caller asks for anything else.</summary>
        Protected Function RenderSetting(name As String, settings As Dictionary(Of String, String), flag As Boolean) As String
            Dim value As String = Nothing
            settings.TryGetValue(name, value)
            Return "<input type=""text"" id=""" & name & """ name=""" & name & """ value=""" & HttpUtility.HtmlAttributeEncode(If(value, "")) & """ />"
        End Function
    End Class
End Namespace
