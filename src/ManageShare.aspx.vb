Namespace ASP
    Public Class mondo_lang_sys_forms_manageshare_aspx
        Inherits System.Web.UI.Page
    End Class
End Namespace
