Namespace CylaTia.Clients.WebMail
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
        Protected Params As Object
        Protected lAccessTokenBindingStatus As String

        Protected Function AllowTwoFactorAuthentication() As Boolean
            Throw New NotImplementedException()
        End Function

        Protected Function ShowFacebookLogin() As Boolean
            Throw New NotImplementedException()
        End Function

        Protected Function GetFaceBookAppId() As String
            Throw New NotImplementedException()
        End Function

        Protected Function RenderSetting(name As String, settings As Object, value As Boolean) As String
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
