Namespace ASP
    Public Class mondo_lang_sys_forms_manageshares_aspx
        Inherits System.Web.UI.Page
    End Class
End Namespace
