Imports System.Globalization
Imports System.Text
Imports System.Web.UI.WebControls
Imports CylaTia.Store

Namespace CylaTia.Clients.WebMail
    ''' <summary>
    ''' The General options page: account, password recovery, regional settings, contact details
    ''' and personalisation. Fills the page's lists with their choices and the mailbox's current
    ''' values (mailbox settings DefaultAddress, CharSet, TimeZone, Culture, Watermark and
    ''' MyFilesWatermark) and hands the page's script the startup page choices; the script shows
    ''' and saves the other settings.
    ''' </summary>
    Public Class General
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected uscFileUpload As ASP.mondo_lang_controls_uscfileupload_ascx
        Protected AccountSettingsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected dlDefaultAddress As System.Web.UI.WebControls.DropDownList
        Protected AccountSettingsFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected PasswordRecoveryFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected PasswordRecoveryFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected RegionalSettingsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected dlCharSet As System.Web.UI.WebControls.DropDownList
        Protected dlTimeZone As System.Web.UI.WebControls.DropDownList
        Protected dlCulture As System.Web.UI.WebControls.DropDownList
        Protected RegionalSettingsFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected ContactDetailsFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected ContactDetails As ASP.mondo_lang_sys_forms_vcf_contactdetails_ascx
        Protected ContactDetailsFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected PersonaliseFrameHeader As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected PersonaliseFrameFooter As ASP.mondo_lang_controls_uscpageborder_end_ascx
        Protected generalform As System.Web.UI.HtmlControls.HtmlForm

        ''' <summary>The webmail's start views, each its language token without brackets, as the mailbox setting StartupPage holds it.</summary>
        Private Shared ReadOnly StartupPages As String() = {"Summary", "Inbox", "Calendar", "Contacts"}

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Not IsPostBack Then
                FillList(dlDefaultAddress, MailServer.MailboxList(Postoffice, Mailbox, "addresses").Select(Function(address) New ListItem(address)), "DefaultAddress")
                FillList(dlCharSet, Encoding.GetEncodings().Select(Function(encoding) encoding.Name).Distinct().Select(Function(name) New ListItem(name)), "CharSet")
                FillList(dlTimeZone, TimeZoneInfo.GetSystemTimeZones().Select(Function(zone) New ListItem(zone.Id)), "TimeZone")
                FillList(dlCulture, CultureInfo.GetCultures(CultureTypes.SpecificCultures).OrderBy(Function(culture) culture.DisplayName).Select(Function(culture) New ListItem(culture.DisplayName, culture.Name)), "Culture")
            End If
            ' The script array StartupPages: [setting value, translated name] of each start view.
            For Each view As String In StartupPages
                ClientScript.RegisterArrayDeclaration("StartupPages", "[" & HttpUtility.JavaScriptStringEncode(view, True) & ", " & HttpUtility.JavaScriptStringEncode(uscToken.GetText("[ME_TXT-" & view & "]", False), True) & "]")
            Next
        End Sub

        ''' <summary>Fills a list with its choices and selects the one the mailbox setting holds.</summary>
        Private Sub FillList(list As DropDownList, items As IEnumerable(Of ListItem), settingName As String)
            list.Items.AddRange(items.ToArray())
            SelectValue(list, MailboxSetting(settingName))
        End Sub

        ''' <summary>The name of the mailbox's own watermark image in its files, as script string text.</summary>
        Protected Function GetMyFilesWatermarkImageName() As String
            Return HttpUtility.JavaScriptStringEncode(MailboxSetting("MyFilesWatermark"))
        End Function

        ''' <summary>"True" or "False", as the page's script compares it.</summary>
        Protected Function SystemSettingEnabled(name As String) As String
            Return If(SettingEnabled(name), "True", "False")
        End Function

        Protected Function ChatEnabled() As Boolean
            Return SettingEnabled("ChatEnabled")
        End Function

        ''' <summary>The watermark list's option for one of the shared images, selected when it is the mailbox's watermark.</summary>
        Protected Function RenderGlobalWatermarkOption(fileName As String, token As String) As String
            Dim selected As String = If(MailboxSetting("Watermark") = fileName, " selected=""selected""", "")
            Return "<option value=""" & HttpUtility.HtmlAttributeEncode(fileName) & """" & selected & ">" & uscToken.GetText(token, True) & "</option>"
        End Function
    End Class
End Namespace
