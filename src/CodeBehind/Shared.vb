Namespace CylaTia.Clients.WebMail
    Public Class _Shared
        Inherits CylaTia.Clients.WebMail.WebMailPage

        ''' <summary>Hands the language's texts to the page's script, for the sections' captions, with the scripts the head includes.</summary>
        Protected Overrides Sub OnInit(e As EventArgs)
            MyBase.OnInit(e)
            ScriptsInclude.Controls.Add(New ASP.mondo_lang_controls_scripttranslationsarray_ascx())
        End Sub
    End Class
End Namespace
