Imports CylaTia.Store

Namespace CylaTia.Clients.WebMail
    ''' <summary>
    ''' What the options pages' code-behind classes share: the controls every page builds, the
    ''' signed-in mailbox and the mail server's settings, read on each request.
    ''' </summary>
    Public Class WebMailPage
        Inherits System.Web.UI.Page

        Protected uscToken As ASP.mondo_lang_controls_usclanguagetoken_ascx
        Protected UscStyleHeader1 As ASP.mondo_lang_controls_uscstyleheader_ascx
        Protected ScriptsInclude As ASP.mondo_lang_controls_scriptsinclude_ascx

        Protected ReadOnly Property Mailbox As String
            Get
                Return CStr(Session("AUTH_USERNAME"))
            End Get
        End Property

        Protected ReadOnly Property Postoffice As String
            Get
                Return CStr(Session("AUTH_ACCOUNT"))
            End Get
        End Property

        Protected Function MailboxSetting(name As String) As String
            Return MailServer.MailboxSetting(Postoffice, Mailbox, name)
        End Function

        ''' <summary>A setting's value is on unless it is empty, "0" or "false".</summary>
        Public Shared Function IsOn(value As String) As Boolean
            Return value <> "" AndAlso value <> "0" AndAlso Not value.Equals("false", StringComparison.OrdinalIgnoreCase)
        End Function

        Protected Shared Function SettingEnabled(name As String) As Boolean
            Return IsOn(MailServer.SystemSetting(name))
        End Function

        ''' <summary>Selects the list's item of that value, if it has one.</summary>
        Protected Shared Sub SelectValue(list As System.Web.UI.WebControls.DropDownList, value As String)
            Dim item As System.Web.UI.WebControls.ListItem = list.Items.FindByValue(value)
            If item IsNot Nothing Then item.Selected = True
        End Sub

        ''' <summary>The texts of the tokens (names without brackets) in the session's language, by name, for the page's script.</summary>
        Protected Function ScriptTexts(ParamArray names As String()) As Dictionary(Of String, String)
            Return names.ToDictionary(Function(name) name, Function(name) uscToken.GetText("[ME_TXT-" & name & "]", False))
        End Function

        ''' <summary>The session's theme, as set at sign-in.</summary>
        Protected Function GetCurrentTheme() As String
            Return CStr(Session("THEME"))
        End Function

        ''' <summary>Writes the hidden field that carries the session's validation token with the form.</summary>
        Protected Sub WriteFormValidationField()
            Response.Write("<input type=""hidden"" name=""ME_VALIDATIONTOKEN"" value=""" & HttpUtility.HtmlAttributeEncode(CStr(Session("ME_VALIDATIONTOKEN"))) & """ />")
        End Sub

    End Class
End Namespace
