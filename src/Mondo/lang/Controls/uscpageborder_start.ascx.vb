Namespace ASP
    ''' <summary>Opens a bordered panel of the given width, with a link to its help topic when asked.</summary>
    Public Class mondo_lang_controls_uscpageborder_start_ascx
        Inherits System.Web.UI.UserControl

        Public Property Width As String = "100%"
        Public Property HasHelp As Boolean
        Public Property HelpTopic As String = ""

        Protected Overrides Sub Render(writer As System.Web.UI.HtmlTextWriter)
            writer.Write("<div class=""pageborder"" style=""width:" & HttpUtility.HtmlAttributeEncode(Width) & """>")
            If HasHelp Then
                writer.Write("<a class=""pageborder_help"" target=""_blank"" href=""" & Page.ResolveUrl("~/Mondo/Help/" & HttpUtility.UrlPathEncode(HelpTopic) & ".htm") & """>?</a>")
            End If
        End Sub

    End Class
End Namespace
