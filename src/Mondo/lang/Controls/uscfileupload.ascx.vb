Namespace ASP
    ''' <summary>
    ''' A file upload form that posts the chosen file to HTMLFormAction as soon as it is chosen,
    ''' into a hidden frame: SubmitCallback (script) runs as it is sent, CompletionCallback when
    ''' the answer has loaded. The form carries the session's validation token. The file field's
    ''' id is the control's id with "_file".
    ''' </summary>
    Public Class mondo_lang_controls_uscfileupload_ascx
        Inherits System.Web.UI.UserControl

        Public Property SubmitCallback As String
        Public Property CompletionCallback As String
        Public Property ControlType As String
        Public Property HTMLFormAction As String

        Protected Overrides Sub Render(writer As System.Web.UI.HtmlTextWriter)
            writer.Write("<form id=""" & ClientID & """ method=""post"" enctype=""multipart/form-data"" style=""display:none"" action=""" & HttpUtility.HtmlAttributeEncode(HTMLFormAction) & """ target=""" & ClientID & "_frame"" onsubmit=""" & HttpUtility.HtmlAttributeEncode(SubmitCallback) & """>")
            writer.Write("<input type=""hidden"" name=""ME_VALIDATIONTOKEN"" value=""" & HttpUtility.HtmlAttributeEncode(CStr(Session("ME_VALIDATIONTOKEN"))) & """ />")
            writer.Write("<input type=""file"" id=""" & ClientID & "_file"" name=""file"" onchange=""this.form.requestSubmit();"" /></form>")
            writer.Write("<iframe name=""" & ClientID & "_frame"" style=""display:none"" onload=""if (this.contentWindow.location.href != 'about:blank') { " & HttpUtility.HtmlAttributeEncode(CompletionCallback) & " }""></iframe>")
        End Sub

    End Class
End Namespace
