Imports System.IO

Namespace ASP
    ''' <summary>
    ''' Translates [ME_TXT-...] tokens into the session's language, from the language file that
    ''' ships with the site (~/Mondo/lang/sys/LANGUAGE.txt, token=text lines). Renders nothing.
    ''' </summary>
    Public Class mondo_lang_controls_usclanguagetoken_ascx
        Inherits System.Web.UI.UserControl

        Private _texts As Dictionary(Of String, String)

        ''' <summary>The token's text, HTML-encoded when asked; a token the file lacks is returned as it is.</summary>
        Public Function GetText(token As String, htmlEncode As Boolean) As String
            If _texts Is Nothing Then _texts = LanguageTexts(Me.Context)
            Dim text As String = Nothing
            If Not _texts.TryGetValue(token, text) Then Return token
            Return If(htmlEncode, HttpUtility.HtmlEncode(text), text)
        End Function

        ''' <summary>Every token and its text in the session's language (English unless the session names another).</summary>
        Public Shared Function LanguageTexts(context As HttpContext) As Dictionary(Of String, String)
            Dim language As String = If(CStr(context.Session("LANGUAGE")), "en")
            Dim fileName As String = context.Server.MapPath("~/Mondo/lang/sys/" & Path.GetFileName(language) & ".txt")
            Dim texts As New Dictionary(Of String, String)
            For Each line As String In File.ReadAllLines(fileName)
                Dim separator As Integer = line.IndexOf("]=")
                If separator > 0 Then texts(line.Substring(0, separator + 1)) = line.Substring(separator + 2)
            Next
            Return texts
        End Function

    End Class
End Namespace
