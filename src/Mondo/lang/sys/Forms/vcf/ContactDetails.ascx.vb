Namespace ASP
    ''' <summary>The contact details' tabs, each with the element id the page gives it and its translated label.</summary>
    Public Class mondo_lang_sys_forms_vcf_contactdetails_ascx
        Inherits System.Web.UI.UserControl

        Public Property GeneralTabID As String
        Public Property PersonalTabID As String
        Public Property CompanyTabID As String
        Public Property OtherTabID As String
        Public Property NotesTabID As String

        Protected Overrides Sub Render(writer As System.Web.UI.HtmlTextWriter)
            Dim texts As Dictionary(Of String, String) = mondo_lang_controls_usclanguagetoken_ascx.LanguageTexts(Context)
            writer.Write("<ul class=""tabs"">")
            WriteTab(writer, GeneralTabID, texts("[ME_TXT-General]"))
            WriteTab(writer, PersonalTabID, texts("[ME_TXT-Personal]"))
            WriteTab(writer, CompanyTabID, texts("[ME_TXT-Company]"))
            WriteTab(writer, OtherTabID, texts("[ME_TXT-Other]"))
            WriteTab(writer, NotesTabID, texts("[ME_TXT-Notes]"))
            writer.Write("</ul>")
        End Sub

        Private Shared Sub WriteTab(writer As System.Web.UI.HtmlTextWriter, id As String, label As String)
            writer.Write("<li id=""" & HttpUtility.HtmlAttributeEncode(id) & """>" & HttpUtility.HtmlEncode(label) & "</li>")
        End Sub

    End Class
End Namespace
