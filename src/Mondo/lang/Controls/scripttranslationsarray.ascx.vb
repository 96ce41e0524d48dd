Namespace ASP
    ''' <summary>The language's texts for the page's scripts: an array from token to text.</summary>
    Public Class mondo_lang_controls_scripttranslationsarray_ascx
        Inherits System.Web.UI.UserControl

        ''' <summary>
        ''' Reads the whole language file again through LanguageTexts rather than a token control's
        ''' copy. Keys keep their brackets: the line [ME_TXT-Add]=Add gives
        ''' ScriptTranslations["[ME_TXT-Add]"] = "Add".
        ''' </summary>
        Protected Overrides Sub Render(writer As System.Web.UI.HtmlTextWriter)
            writer.Write("<script type=""text/javascript"">" & vbCrLf & "var ScriptTranslations = new Array();" & vbCrLf)
            For Each entry As KeyValuePair(Of String, String) In mondo_lang_controls_usclanguagetoken_ascx.LanguageTexts(Context)
                ' Both key and text are JavaScript-string-encoded, so a quote or line break in a
                ' text cannot end the literal.
                writer.Write("ScriptTranslations[""" & HttpUtility.JavaScriptStringEncode(entry.Key) & """] = """ & HttpUtility.JavaScriptStringEncode(entry.Value) & """;" & vbCrLf)
            Next
            writer.Write("</script>")
        End Sub

    End Class
End Namespace
