Namespace ASP
    ''' <summary>The stylesheet link of the session's skin.</summary>
    Public Class mondo_lang_controls_uscstyleheader_ascx
        Inherits System.Web.UI.UserControl

        Protected Overrides Sub Render(writer As System.Web.UI.HtmlTextWriter)
            ' Resolves ~/Mondo/Skins/skin/style.css with the skin URL-path-encoded. A session
            ' without a skin gives an empty folder, Skins//style.css.
            writer.Write("<link rel=""stylesheet"" type=""text/css"" href=""" & Page.ResolveUrl("~/Mondo/Skins/" & HttpUtility.UrlPathEncode(CStr(Session("skin"))) & "/style.css") & """ />")
        End Sub

    End Class
End Namespace
