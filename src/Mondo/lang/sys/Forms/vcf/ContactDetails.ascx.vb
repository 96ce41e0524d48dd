Namespace ASP
    Public Class mondo_lang_sys_forms_vcf_contactdetails_ascx
        Inherits System.Web.UI.UserControl

        Public Property GeneralTabID As String
        Public Property PersonalTabID As String
        Public Property CompanyTabID As String
        Public Property OtherTabID As String
        Public Property NotesTabID As String

    End Class
End Namespace
