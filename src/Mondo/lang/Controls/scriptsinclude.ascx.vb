Namespace ASP
    ''' <summary>
    ''' Includes jQuery and the webmail's client script library, with the session's validation
    ''' token that the library sends with each request to the servlet. With the EXPIRE flag the
    ''' response expires at once, so the browser asks for the page again each time. What a page's
    ''' code-behind adds to it (e.g. values for the page's script) is written after them.
    ''' </summary>
    Public Class mondo_lang_controls_scriptsinclude_ascx
        Inherits System.Web.UI.UserControl

        Public Property Flags As String = ""

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Flags.ToUpperInvariant().Contains("EXPIRE") Then
                Response.Cache.SetCacheability(HttpCacheability.NoCache)
                Response.Cache.SetExpires(DateTime.UtcNow.AddDays(-1))
            End If
        End Sub

        Protected Overrides Sub Render(writer As System.Web.UI.HtmlTextWriter)
            writer.Write("<script type=""text/javascript"" src=""" & Page.ResolveUrl("~/Mondo/Scripts/jquery.min.js") & """></script>")
            writer.Write("<script type=""text/javascript"" src=""" & Page.ResolveUrl("~/Mondo/Scripts/WebMail.js") & """></script>")
            writer.Write("<script type=""text/javascript"">var gValidationToken = '" & HttpUtility.JavaScriptStringEncode(CStr(Session("ME_VALIDATIONTOKEN"))) & "';</script>")
            MyBase.Render(writer)
        End Sub

    End Class
End Namespace
