Namespace ASP
    Public Class mondo_lang_controls_uscfileupload_ascx
        Inherits System.Web.UI.UserControl

        Public Property SubmitCallback As String
        Public Property CompletionCallback As String
        Public Property ControlType As String
        Public Property HTMLFormAction As String

    End Class
End Namespace
