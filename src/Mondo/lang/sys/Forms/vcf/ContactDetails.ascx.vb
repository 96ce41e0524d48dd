Namespace ASP
    ''' <summary>
    ''' The contact details' tabs, each with the element id the page gives it and its translated
    ''' label, and after them each tab's fields in a table whose id is the tab's id with "Panel".
    ''' A field's name is its vCard name (FN, EMAIL...), as the mailbox's contact file holds it.
    ''' </summary>
    Public Class mondo_lang_sys_forms_vcf_contactdetails_ascx
        Inherits System.Web.UI.UserControl

        Public Property GeneralTabID As String
        Public Property PersonalTabID As String
        Public Property CompanyTabID As String
        Public Property OtherTabID As String
        Public Property NotesTabID As String

        ''' <summary>Each tab's label token, then its fields: a vCard name followed by its label token.</summary>
        Private Shared ReadOnly Tabs As String()() = {
            New String() {"[ME_TXT-General]", "FN", "[ME_TXT-FullName]", "NICKNAME", "[ME_TXT-Nickname]", "EMAIL", "[ME_TXT-EmailAddress]"},
            New String() {"[ME_TXT-Personal]", "TEL_HOME", "[ME_TXT-HomePhone]", "TEL_CELL", "[ME_TXT-Phone(M)]", "ADR_HOME", "[ME_TXT-HomeAddress]", "BDAY", "[ME_TXT-Birthday]"},
            New String() {"[ME_TXT-Company]", "ORG", "[ME_TXT-Company]", "TITLE", "[ME_TXT-JobTitle]", "TEL_WORK", "[ME_TXT-BusinessPhone]", "ADR_WORK", "[ME_TXT-BusinessAddress]"},
            New String() {"[ME_TXT-Other]", "URL", "[ME_TXT-WebPage]"},
            New String() {"[ME_TXT-Notes]", "NOTE", "[ME_TXT-Notes]"}}

        Protected Overrides Sub Render(writer As System.Web.UI.HtmlTextWriter)
            Dim texts As Dictionary(Of String, String) = mondo_lang_controls_usclanguagetoken_ascx.LanguageTexts(Context)
            Dim ids As String() = {GeneralTabID, PersonalTabID, CompanyTabID, OtherTabID, NotesTabID}
            writer.Write("<ul class=""tabs"">")
            For tab As Integer = 0 To Tabs.Length - 1
                WriteTab(writer, ids(tab), texts(Tabs(tab)(0)))
            Next
            writer.Write("</ul>")
            For tab As Integer = 0 To Tabs.Length - 1
                writer.Write("<table id=""" & HttpUtility.HtmlAttributeEncode(ids(tab) & "Panel") & """ class=""options_form_table"">")
                For field As Integer = 1 To Tabs(tab).Length - 1 Step 2
                    Dim name As String = Tabs(tab)(field)
                    writer.Write("<tr><td class=""options_form_table_label""><div class=""options_form_label"">" & HttpUtility.HtmlEncode(texts(Tabs(tab)(field + 1))) & ":</div></td><td>")
                    writer.Write(If(name = "NOTE", "<textarea name=""NOTE"" rows=""6"" cols=""40""></textarea>", "<input type=""text"" name=""" & name & """ />"))
                    writer.Write("</td></tr>")
                Next
                writer.Write("</table>")
            Next
        End Sub

        Private Shared Sub WriteTab(writer As System.Web.UI.HtmlTextWriter, id As String, label As String)
            writer.Write("<li id=""" & HttpUtility.HtmlAttributeEncode(id) & """>" & HttpUtility.HtmlEncode(label) & "</li>")
        End Sub

    End Class
End Namespace
