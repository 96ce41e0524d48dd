Namespace CylaTia.Clients.WebMail.Mondo
    ''' <summary>
    ''' A webmail page whose only own member is the script translations control.
    ''' </summary>
    Public Class AccessDenied
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected ScriptTranslationsArray As ASP.mondo_lang_controls_scripttranslationsarray_ascx
    End Class
End Namespace
