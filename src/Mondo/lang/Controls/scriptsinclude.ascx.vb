Namespace ASP
    ''' <summary>
    ''' Includes the webmail's client script library. With the EXPIRE flag the response expires at
    ''' once, so the browser asks for the page again each time.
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
            writer.Write("<script type=""text/javascript"" src=""" & Page.ResolveUrl("~/Mondo/Scripts/WebMail.js") & """></script>")
        End Sub

    End Class
End Namespace
