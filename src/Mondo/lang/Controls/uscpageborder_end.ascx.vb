Namespace ASP
    ''' <summary>Closes the panel that the page border start opened.</summary>
    Public Class mondo_lang_controls_uscpageborder_end_ascx
        Inherits System.Web.UI.UserControl

        Protected Overrides Sub Render(writer As System.Web.UI.HtmlTextWriter)
            writer.Write("</div>")
        End Sub

    End Class
End Namespace
