Namespace CylaTia.Clients.WebMail
    Public Class General
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected uscFileUpload As ASP.mondo_lang_controls_uscfileupload_ascx
        Protected AccountSettingsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected dlDefaultAddress As System.Web.UI.WebControls.DropDownList
        Protected AccountSettingsFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected PasswordRecoveryFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected PasswordRecoveryFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected RegionalSettingsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected dlCharSet As System.Web.UI.WebControls.DropDownList
        Protected dlTimeZone As System.Web.UI.WebControls.DropDownList
        Protected dlCulture As System.Web.UI.WebControls.DropDownList
        Protected RegionalSettingsFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected ContactDetailsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected ContactDetails As ASP.mondo_lang_sys_forms_vcf_contactdetails_ascx
        Protected ContactDetailsFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected PersonaliseFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected PersonaliseFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected generalform As System.Web.UI.HtmlControls.HtmlForm
        Protected Function GetMyFilesWatermarkImageName() As String
            Throw New NotImplementedException()
        End Function

        Protected Function SystemSettingEnabled(name As String) As String
            Throw New NotImplementedException()
        End Function

        Protected Function ChatEnabled() As Boolean
            Throw New NotImplementedException()
        End Function

        Protected Function RenderGlobalWatermarkOption(fileName As String, token As String) As String
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
