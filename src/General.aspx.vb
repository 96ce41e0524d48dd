' Builds and renders a user settings page with account, password recovery, regional,
' contact-details and personalise sections. The constructor records the page path and, only for
' the first instance, loads a shared string resource and a list of file dependencies.
' FrameworkInitialize points the page at that resource and builds the control tree: a
' language-token control, a head, a file-upload control and a form. The head and the form are
' drawn by render delegates that mix literal markup, resource slices, localized text from uscToken
' and child controls fetched by index. The order in which the builders add children must therefore
' match the indexes the render delegates use.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
''' <summary>
''' The base page supplies the control fields (uscToken, dlDefaultAddress and the others) and
''' helpers such as SystemSettingEnabled and ChatEnabled. IRequiresSessionState makes session state
''' available, and the head's script needs it for its Session lookups.
''' </summary>
Public Class mondo_lang_sys_forms_general_aspx
    Inherits CylaTia.Clients.WebMail.General
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared by all instances of the page. It is set only after the resource and the dependencies
    ''' have been stored, so later constructions skip that work.
    ''' </summary>
    Private Shared __initialized As Boolean

    ''' <summary>
    ''' Holds the resource read on first construction. FrameworkInitialize hands it to
    ''' SetStringResourcePointer, and every WriteUTF8ResourceString offset in the render methods
    ''' indexes into it.
    ''' </summary>
    Private Shared __stringResource As Object

    ''' <summary>
    ''' The wrapped dependency list is built once and then added to every instance in
    ''' FrameworkInitialize, so each instance carries the same eight file dependencies.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Public Sub New()
        MyBase.New()
        ' Set on every instance, before the one-time block, because it is per-instance state.
        Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/General.aspx"
        ' Only the first construction reads the resource and builds the dependency list; later
        ' instances reuse the shared fields.
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' Declaring the bound as 7 gives eight slots, 0 through 7: the page itself plus the
            ' seven user-control files it builds.
            Dim dependencies(7) As String
            dependencies(0) = "~/Mondo/lang/sys/Forms/General.aspx"
            dependencies(1) = "~/Mondo/lang/sys/Forms/VCF/ContactDetails.ascx"
            dependencies(2) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
            dependencies(3) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
            dependencies(4) = "~/Mondo/lang/Controls/uscpageborder_end.ascx"
            dependencies(5) = "~/Mondo/lang/Controls/uscpageborder_start.ascx"
            dependencies(6) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
            dependencies(7) = "~/Mondo/lang/Controls/uscFileUpload.ascx"
            ' The wrapped form is stored rather than the raw array, because FrameworkInitialize
            ' passes this object straight to AddWrappedFileDependencies.
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    '''<summary>
    '''Profile property.
    '''</summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            ' Casts the context profile to DefaultProfile. If the configured profile is a
            ' different type, the cast throws instead of returning Nothing.
            Return CType(Me.Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    ''' <summary>
    ''' Returning False means handlers such as Page_Load are not wired by name. Any page event
    ''' handling has to be attached explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            ' Casts the running application instance to the global application class. If the
            ' running instance is another type, the cast throws.
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControluscToken() As Global.ASP.mondo_lang_controls_usclanguagetoken_ascx
        ' The field is assigned before anything else uses it. Both render delegates call
        ' uscToken.GetText, so __BuildControlTree must build this control first, which it does.
        Dim ctrl As Global.ASP.mondo_lang_controls_usclanguagetoken_ascx = New Global.ASP.mondo_lang_controls_usclanguagetoken_ascx()
        Me.uscToken = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "uscToken"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control3() As HtmlTitle
        Dim ctrl As HtmlTitle = New HtmlTitle()
        ' The title has no child controls; its text comes only from the delegate below.
        ctrl.SetRenderMethodDelegate(AddressOf Me.__Render__control3)
        Return ctrl
    End Function

    Private Sub __Render__control3(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Writes the localized page title returned for the bracketed key, unencoded, straight into
        ' the title element.
        __w.Write(uscToken.GetText("[ME_TXT-General]", True))
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control4() As HtmlMeta
        Dim ctrl As HtmlMeta = New HtmlMeta()
        ' The http-equiv attribute goes through the generic attribute accessor, so it is emitted
        ' verbatim next to the Content value set below.
        CType(ctrl, IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
        ctrl.Content = "text/html; charset=utf-8"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlUscStyleHeader1() As Global.ASP.mondo_lang_controls_uscstyleheader_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscstyleheader_ascx = New Global.ASP.mondo_lang_controls_uscstyleheader_ascx()
        Me.UscStyleHeader1 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "UscStyleHeader1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlScriptsInclude() As Global.ASP.mondo_lang_controls_scriptsinclude_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_scriptsinclude_ascx = New Global.ASP.mondo_lang_controls_scriptsinclude_ascx()
        Me.ScriptsInclude = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "ScriptsInclude"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control2() As HtmlHead
        ' The head's children are added as title (0), meta (1), style header (2) and scripts
        ' include (3). __Render__control2 renders Controls(0) to Controls(3) by those positions,
        ' so reordering the additions breaks the head unless the indexes change with them.
        Dim ctrl As HtmlHead = New HtmlHead("head")
        Dim titleControl As HtmlTitle = Me.__BuildControl__control3()
        Dim metaControl As HtmlMeta
        Dim styleHeader As Global.ASP.mondo_lang_controls_uscstyleheader_ascx
        Dim scriptsControl As Global.ASP.mondo_lang_controls_scriptsinclude_ascx
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(titleControl)
        metaControl = Me.__BuildControl__control4()
        parser.AddParsedSubObject(metaControl)
        styleHeader = Me.__BuildControlUscStyleHeader1()
        parser.AddParsedSubObject(styleHeader)
        scriptsControl = Me.__BuildControlScriptsInclude()
        parser.AddParsedSubObject(scriptsControl)
        ctrl.SetRenderMethodDelegate(AddressOf Me.__Render__control2)
        Return ctrl
    End Function

    Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Draws the four head children in the order they were added, before the inline script, so
        ' the included stylesheets and scripts come first in the head.
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        ' Opens the inline script and ends inside a quoted JavaScript string for SkinRoot. The
        ' session value written next becomes the content of that string.
        __w.Write(vbCrLf & "    " & vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & vbCrLf & "        var gBrowserType = GetBrowserType();" & vbCrLf & vbTab & "    var SkinRoot = '")
        ' Writes the session's skin value as an object. If the key is absent, the value is Nothing
        ' and nothing is written, leaving SkinRoot empty.
        __w.Write(Me.Session("skin"))
        ' Resource slices in this method are contiguous: each offset equals the previous offset
        ' plus its length, for example 158419 + 2345 = 160764 for the next call. Changing one
        ' length shifts every later offset, including the 191011 that __Rendergeneralform starts
        ' from.
        Me.WriteUTF8ResourceString(__w, 158419, 2345, True)
        ' The signed-in user name from session is written into the script here and again three
        ' more times below, between resource slices.
        __w.Write(Me.Session("AUTH_USERNAME"))
        ' The literal shows one of the client requests built around the user name: a GET-CONTACT
        ' call through LIBAjax_ServerRequest whose ID parameter wraps the name in square brackets.
        __w.Write("]&Folder=' + escape('$DIRECTORY');" & vbCrLf & "            return LIBAjax_ServerRequest('GET-CONTACT', 'ID=[")
        __w.Write(Me.Session("AUTH_USERNAME"))
        Me.WriteUTF8ResourceString(__w, 160764, 292, True)
        __w.Write(Me.Session("AUTH_USERNAME"))
        Me.WriteUTF8ResourceString(__w, 161056, 434, True)
        __w.Write(Me.Session("AUTH_USERNAME"))
        Me.WriteUTF8ResourceString(__w, 161490, 6864, True)
        ' The watermark image name from the base page is placed between two resource slices inside
        ' the script.
        __w.Write(GetMyFilesWatermarkImageName())
        Me.WriteUTF8ResourceString(__w, 168354, 14787, True)
        ' The setting's value is written as text into a quoted string, and the next literal
        ' compares it with 'True'. If the value is a Boolean, True prints as "True" and the client
        ' flag becomes true; any other text, such as "true" or "1", makes it false.
        __w.Write(SystemSettingEnabled("MessagePreviewPane"))
        ' When the preview pane setting is off, the client hides the orientation option. The same
        ' quoted-text pattern is then opened for the grey-listing flag.
        __w.Write("' == 'True';" & vbCrLf & "            if (!MessagePreviewPaneEnabled)" & vbCrLf & "            {" & vbCrLf & "                $(""#PreviewPaneOrientationOption"").hide();" & vbCrLf & "            }" & vbCrLf & "            var GreyListingEnabled = '")
        __w.Write(SystemSettingEnabled("GreyListing"))
        Me.WriteUTF8ResourceString(__w, 183141, 377, True)
        ' The server decides whether to emit the jQuery hide statement. When chat is enabled
        ' nothing is written, so the auto-login option stays visible.
        If Not ChatEnabled() Then
            __w.Write(vbCrLf & "                $(""#XMPPAutoLoginOption"").hide();" & vbCrLf & "            ")
        End If
        ' The final head slice ends at offset 191011 (183518 + 7493), exactly where the form's
        ' first slice begins.
        Me.WriteUTF8ResourceString(__w, 183518, 7493, True)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControluscFileUpload() As Global.ASP.mondo_lang_controls_uscfileupload_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscfileupload_ascx = New Global.ASP.mondo_lang_controls_uscfileupload_ascx()
        ' The field is assigned before initialization so the base page can reach the upload
        ' control.
        Me.uscFileUpload = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "uscFileUpload"
        ' SubmitCallback and CompletionCallback are JavaScript call strings, passed to the control
        ' as text.
        ctrl.SubmitCallback = "OnSubmitUpload();"
        ctrl.CompletionCallback = "OnSubmitComplete();"
        ' ControlType is set to "CLIENT", a value the upload control interprets.
        ctrl.ControlType = "CLIENT"
        ' This relative action resolves against the page's folder ~/Mondo/lang/sys/Forms/. Three
        ' "../" steps climb to ~/Mondo/, so uploads post to ~/Mondo/Servlet/request.aspx with
        ' Cmd=UPLOAD-FILE. Moving the page to another depth changes the target.
        ctrl.HTMLFormAction = "../../../Servlet/request.aspx?Cmd=UPLOAD-FILE"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlAccountSettingsFrameHeader() As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_start_ascx()
        Me.AccountSettingsFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "AccountSettingsFrameHeader"
        ' Only the account, regional and contact-details headers get help settings. The
        ' password-recovery and personalise headers are built without HasHelp or HelpTopic.
        ctrl.HasHelp = True
        ctrl.HelpTopic = "Settings"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControldlDefaultAddress() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        Me.dlDefaultAddress = ctrl
        ' Applies the theme's stylesheet skin to the list before its ID is set.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dlDefaultAddress"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlAccountSettingsFrameFooter() As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_end_ascx()
        Me.AccountSettingsFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "AccountSettingsFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlPasswordRecoveryFrameHeader() As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_start_ascx()
        Me.PasswordRecoveryFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "PasswordRecoveryFrameHeader"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlPasswordRecoveryFrameFooter() As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_end_ascx()
        Me.PasswordRecoveryFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "PasswordRecoveryFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlRegionalSettingsFrameHeader() As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_start_ascx()
        Me.RegionalSettingsFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "RegionalSettingsFrameHeader"
        ctrl.HasHelp = True
        ctrl.HelpTopic = "Settings"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControldlCharSet() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        Me.dlCharSet = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dlCharSet"
        ' The name is added as a raw attribute on the list's attribute collection; the ID stays
        ' dlCharSet. The time-zone and culture lists follow the same pattern with their own names.
        CType(ctrl, IAttributeAccessor).SetAttribute("name", "region_charSet")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControldlTimeZone() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        Me.dlTimeZone = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dlTimeZone"
        CType(ctrl, IAttributeAccessor).SetAttribute("name", "region_timeZone")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControldlCulture() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        Me.dlCulture = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dlCulture"
        CType(ctrl, IAttributeAccessor).SetAttribute("name", "region_culture")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlRegionalSettingsFrameFooter() As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_end_ascx()
        Me.RegionalSettingsFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "RegionalSettingsFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlContactDetailsFrameHeader() As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_start_ascx()
        Me.ContactDetailsFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "ContactDetailsFrameHeader"
        ctrl.HasHelp = True
        ctrl.HelpTopic = "Contact_Management"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlContactDetails() As Global.ASP.mondo_lang_sys_forms_vcf_contactdetails_ascx
        Dim ctrl As Global.ASP.mondo_lang_sys_forms_vcf_contactdetails_ascx = New Global.ASP.mondo_lang_sys_forms_vcf_contactdetails_ascx()
        Me.ContactDetails = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "ContactDetails"
        ' The contact-details control receives five tab element IDs as plain strings: General,
        ' Personal, Company, Other and Notes.
        ctrl.GeneralTabID = "GeneralTab"
        ctrl.PersonalTabID = "PersonalTab"
        ctrl.CompanyTabID = "CompanyTab"
        ctrl.OtherTabID = "OtherTab"
        ctrl.NotesTabID = "NotesTab"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlContactDetailsFrameFooter() As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_end_ascx()
        Me.ContactDetailsFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "ContactDetailsFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlPersonaliseFrameHeader() As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_start_ascx()
        Me.PersonaliseFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "PersonaliseFrameHeader"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlPersonaliseFrameFooter() As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx = New Global.ASP.mondo_lang_controls_uscpageborder_end_ascx()
        Me.PersonaliseFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "PersonaliseFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlgeneralform() As HtmlForm
        Dim ctrl As HtmlForm = New HtmlForm()
        Me.generalform = ctrl
        ctrl.ID = "generalform"
        ' The form's children are added in this order: account header and footer around the
        ' default-address list (0 to 2), recovery header and footer (3 and 4), regional header,
        ' charset, time zone, culture and footer (5 to 9), contact header, details and footer (10
        ' to 12), and personalise header and footer (13 and 14). __Rendergeneralform relies on
        ' these positions.
        Dim accountHeader As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlAccountSettingsFrameHeader()
        Dim regionalFooter As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim contactHeader As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx
        Dim contactDetailsControl As Global.ASP.mondo_lang_sys_forms_vcf_contactdetails_ascx
        Dim contactFooter As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim personaliseHeader As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx
        Dim personaliseFooter As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim defaultAddressList As DropDownList
        Dim accountFooter As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim recoveryHeader As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx
        Dim recoveryFooter As Global.ASP.mondo_lang_controls_uscpageborder_end_ascx
        Dim regionalHeader As Global.ASP.mondo_lang_controls_uscpageborder_start_ascx
        Dim charSetList, timeZoneList, cultureList As DropDownList
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(accountHeader)
        defaultAddressList = Me.__BuildControldlDefaultAddress()
        parser.AddParsedSubObject(defaultAddressList)
        accountFooter = Me.__BuildControlAccountSettingsFrameFooter()
        parser.AddParsedSubObject(accountFooter)
        recoveryHeader = Me.__BuildControlPasswordRecoveryFrameHeader()
        parser.AddParsedSubObject(recoveryHeader)
        recoveryFooter = Me.__BuildControlPasswordRecoveryFrameFooter()
        parser.AddParsedSubObject(recoveryFooter)
        regionalHeader = Me.__BuildControlRegionalSettingsFrameHeader()
        parser.AddParsedSubObject(regionalHeader)
        charSetList = Me.__BuildControldlCharSet()
        parser.AddParsedSubObject(charSetList)
        timeZoneList = Me.__BuildControldlTimeZone()
        parser.AddParsedSubObject(timeZoneList)
        cultureList = Me.__BuildControldlCulture()
        parser.AddParsedSubObject(cultureList)
        regionalFooter = Me.__BuildControlRegionalSettingsFrameFooter()
        parser.AddParsedSubObject(regionalFooter)
        contactHeader = Me.__BuildControlContactDetailsFrameHeader()
        parser.AddParsedSubObject(contactHeader)
        contactDetailsControl = Me.__BuildControlContactDetails()
        parser.AddParsedSubObject(contactDetailsControl)
        contactFooter = Me.__BuildControlContactDetailsFrameFooter()
        parser.AddParsedSubObject(contactFooter)
        personaliseHeader = Me.__BuildControlPersonaliseFrameHeader()
        parser.AddParsedSubObject(personaliseHeader)
        personaliseFooter = Me.__BuildControlPersonaliseFrameFooter()
        parser.AddParsedSubObject(personaliseFooter)
        ' The form is drawn by the delegate, so its fifteen children appear only where
        ' __Rendergeneralform renders them by index.
        ctrl.SetRenderMethodDelegate(AddressOf Me.__Rendergeneralform)
        Return ctrl
    End Function

    Private Sub __Rendergeneralform(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Opens the two shell divs that the final write of this method closes. The
        ' _AccountSettings anchor is one of the hash targets for section navigation.
        __w.Write(vbCrLf & "       " & vbTab & "<div id=""options_shell_js"">" & vbCrLf & "        " & vbTab & "<div class=""options_shell_inner"">" & vbCrLf & "        " & vbTab & vbCrLf & "                <!-- Account Settings -->" & vbCrLf & "                <a id=""_AccountSettings""></a>" & vbCrLf & "                ")
        ' Index 0 is the account-settings header. Its resource slice continues at 191011, right
        ' after the head's last slice.
        parameterContainer.Controls(0).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 191011, 293, True)
        __w.Write(uscToken.GetText("[ME_TXT-DisplayName]", True))
        Me.WriteUTF8ResourceString(__w, 191304, 297, True)
        __w.Write(uscToken.GetText("[ME_TXT-Defaultaddress]", True))
        __w.Write(":</div></td>" & vbCrLf & "                            <td>")
        ' Index 1 is the default-address drop-down, placed in the table cell after its localized
        ' label.
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          <tr>" & vbCrLf & "                            <td class=""options_form_table_label""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-StartupPage]", True))
        Me.WriteUTF8ResourceString(__w, 191601, 286, True)
        __w.Write(uscToken.GetText("[ME_TXT-PreviewPaneOrientation]", True))
        Me.WriteUTF8ResourceString(__w, 191887, 500, True)
        __w.Write(uscToken.GetText("[ME_TXT-PreviewPaneOnTheRight]", True))
        Me.WriteUTF8ResourceString(__w, 192387, 310, True)
        __w.Write(uscToken.GetText("[ME_TXT-PreviewPaneAtTheBottom]", True))
        Me.WriteUTF8ResourceString(__w, 192697, 307, True)
        __w.Write(uscToken.GetText("[ME_TXT-NoPreviewPane]", True))
        Me.WriteUTF8ResourceString(__w, 193004, 602, True)
        __w.Write(uscToken.GetText("[ME_TXT-MoveDeletedMessagesToDeletedItemsFolder]", True))
        Me.WriteUTF8ResourceString(__w, 193606, 313, True)
        __w.Write(uscToken.GetText("[ME_TXT-ClearDeletedItemsOnLogoff]", True))
        Me.WriteUTF8ResourceString(__w, 193919, 350, True)
        __w.Write(uscToken.GetText("[ME_TXT-AllowAppointmentCreation]", True))
        Me.WriteUTF8ResourceString(__w, 194269, 328, True)
        __w.Write(uscToken.GetText("[ME_TXT-EnableGreyListing]", True))
        Me.WriteUTF8ResourceString(__w, 194597, 324, True)
        __w.Write(uscToken.GetText("[ME_TXT-ChatAutoLogin]", True))
        __w.Write("</label></td>" & vbCrLf & "                          </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div>" & vbCrLf & "                ")
        ' Index 2 is the account-settings footer, which closes that section's frame.
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                " & vbCrLf & "                <!-- Password Recovery -->" & vbCrLf & "                <div id=""PasswordRecoverySection"">" & vbCrLf & "                <a id=""_PasswordRecovery""></a>" & vbCrLf & "                ")
        ' Index 3 is the password-recovery header, rendered inside the PasswordRecoverySection div
        ' opened just above.
        parameterContainer.Controls(3).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 194921, 652, True)
        __w.Write(uscToken.GetText("[ME_TXT-EnablePasswordRecovery]", True))
        Me.WriteUTF8ResourceString(__w, 195573, 487, True)
        __w.Write(uscToken.GetText("[ME_TXT-SecretQuestion#1]", True))
        Me.WriteUTF8ResourceString(__w, 196060, 304, True)
        __w.Write(uscToken.GetText("[ME_TXT-Answer]", True))
        Me.WriteUTF8ResourceString(__w, 196364, 446, True)
        __w.Write(uscToken.GetText("[ME_TXT-SecretQuestion#2]", True))
        Me.WriteUTF8ResourceString(__w, 196810, 304, True)
        ' The same Answer key is fetched for both secret questions, so the two answer labels
        ' always read the same.
        __w.Write(uscToken.GetText("[ME_TXT-Answer]", True))
        Me.WriteUTF8ResourceString(__w, 197114, 795, True)
        __w.Write(uscToken.GetText("[ME_TXT-Displaynewpasswordonscreen]", True))
        Me.WriteUTF8ResourceString(__w, 197909, 427, True)
        __w.Write(uscToken.GetText("[ME_TXT-Sendnewpasswordstoalternateemailaddress]", True))
        Me.WriteUTF8ResourceString(__w, 198336, 320, True)
        ' Index 4 is the password-recovery footer. The next literal closes
        ' PasswordRecoverySection, so the footer sits inside that div.
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "                <!-- Regional Settings -->" & vbCrLf & "                <a id=""_RegionalSettings""></a>" & vbCrLf & "                ")
        ' Index 5 is the regional header. Indexes 6, 7 and 8 below are the charset, time-zone and
        ' culture lists, each placed after its label cell.
        parameterContainer.Controls(5).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 198656, 293, True)
        __w.Write(uscToken.GetText("[ME_TXT-Charset]", True))
        __w.Write(":</div></td>" & vbCrLf & "                            <td>")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          <tr>" & vbCrLf & "                            <td class=""options_form_table_label""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-TimeZone]", True))
        __w.Write(":</div></td>" & vbCrLf & "                            <td>")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          <tr>" & vbCrLf & "                            <td class=""options_form_table_label""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-Culture]", True))
        __w.Write(":</div></td>" & vbCrLf & "                            <td>")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                          </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        ' Index 9 is the regional footer, rendered after the options-panel body div is closed.
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "               " & vbCrLf & "                <!-- Contact Details -->" & vbCrLf & "                <a id=""_ContactDetails""></a>" & vbCrLf & "                <div id=""ContactDetailsSection"" class=""frameless"">" & vbCrLf & "                ")
        ' Index 10 is the contact-details header. The contact control at index 11 sits inside the
        ' ContactDetailsTabControl div.
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write(vbCrLf & "                    <div id=""ContactDetailsTabControl"">" & vbCrLf & "                    ")
        parameterContainer.Controls(11).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 198949, 541, True)
        __w.Write(uscToken.GetText("[ME_TXT-ShowDetailsInDirectory]", True))
        __w.Write("</label></td>" & vbCrLf & "                          </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div>" & vbCrLf & "                ")
        ' Index 12 is the contact-details footer. The following literal closes
        ' ContactDetailsSection.
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "                <!-- Personalise -->" & vbCrLf & "                <a id=""_Personalise""></a>" & vbCrLf & "                <div id=""PersonaliseSection"">" & vbCrLf & "                ")
        ' Index 13 is the personalise header, inside the PersonaliseSection div opened just above.
        parameterContainer.Controls(13).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 199490, 466, True)
        __w.Write(uscToken.GetText("[ME_TXT-EnableBackgroundImage]", True))
        Me.WriteUTF8ResourceString(__w, 199956, 486, True)
        __w.Write(uscToken.GetText("[ME_TXT-WatermarkImage]", True))
        ' The watermark list is written as literal select markup, not as a server control. Its
        ' options come from RenderGlobalWatermarkOption, one call per image file and label key,
        ' and selection changes call WatermarkListSelectionChanged on the client.
        __w.Write(":</div></td>" & vbCrLf & "                            <td>" & vbCrLf & "                              <select id=""WatermarkList"" name=""region_charSet"" onchange=""WatermarkListSelectionChanged();"">" & vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Sky.jpg", "[ME_TXT-Sky]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Field.jpg", "[ME_TXT-Field]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Clouds.jpg", "[ME_TXT-Clouds]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("CitySkyline.jpg", "[ME_TXT-CitySkyline]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Mango.jpg", "[ME_TXT-Mango]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Blue.jpg", "[ME_TXT-Blue]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Violet.jpg", "[ME_TXT-Violet]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Waves.jpg", "[ME_TXT-Waves]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Tulips.jpg", "[ME_TXT-Tulips]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Comic.png", "[ME_TXT-Comic]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Balloons.png", "[ME_TXT-Balloons]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Flowers.png", "[ME_TXT-Flowers]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("Dove.png", "[ME_TXT-Dove]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("MusicNote.png", "[ME_TXT-MusicNote]"))
        __w.Write(vbCrLf & "                                ")
        __w.Write(RenderGlobalWatermarkOption("SoccerBall.png", "[ME_TXT-SoccerBall]"))
        ' After the fixed images, a "$other" option is added with a localized label. Resource
        ' slices and tokens for the watermark URL, My Files and Browse follow it.
        __w.Write(vbCrLf & "                                <option value=""$other"">")
        __w.Write(uscToken.GetText("[ME_TXT-Other]", True))
        Me.WriteUTF8ResourceString(__w, 200442, 286, True)
        __w.Write(uscToken.GetText("[ME_TXT-WatermarkURL]", True))
        Me.WriteUTF8ResourceString(__w, 200728, 364, True)
        __w.Write(uscToken.GetText("[ME_TXT-MyFiles]", True))
        Me.WriteUTF8ResourceString(__w, 201092, 283, True)
        __w.Write(uscToken.GetText("[ME_TXT-Browse]", True))
        Me.WriteUTF8ResourceString(__w, 201375, 417, True)
        __w.Write(uscToken.GetText("[ME_TXT-WatermarkPosition]", True))
        Me.WriteUTF8ResourceString(__w, 201792, 1855, True)
        __w.Write(uscToken.GetText("[ME_TXT-InterfaceTransparency]", True))
        ' Transparency options carry opacity-like values: Low writes 0.8, Medium 0.6 and High 0.4,
        ' so a higher setting yields a smaller number.
        __w.Write(":</div></td>" & vbCrLf & "                            <td>" & vbCrLf & "                              <select id=""InterfaceTransparency"" name=""region_charSet"">" & vbCrLf & "                                <option value=""0.8"">")
        __w.Write(uscToken.GetText("[ME_TXT-Low]", True))
        __w.Write("</option>" & vbCrLf & "                                <option value=""0.6"">")
        __w.Write(uscToken.GetText("[ME_TXT-Medium]", True))
        __w.Write("</option>" & vbCrLf & "                                <option value=""0.4"">")
        __w.Write(uscToken.GetText("[ME_TXT-High]", True))
        __w.Write("</option>" & vbCrLf & "                              </select>" & vbCrLf & "                            </td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          <tr>" & vbCrLf & "                            <td class=""options_form_table_label""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-BackgroundTiling]", True))
        ' Tiling option values are the CSS background-repeat keywords no-repeat, repeat-x,
        ' repeat-y and repeat, each labelled by a localized key.
        __w.Write(":</div></td>" & vbCrLf & "                            <td>" & vbCrLf & "                              <select id=""WatermarkTiling"" name=""region_charSet"">" & vbCrLf & "                                <option value=""no-repeat"">")
        __w.Write(uscToken.GetText("[ME_TXT-None]", True))
        __w.Write("</option>" & vbCrLf & "                                <option value=""repeat-x"">")
        __w.Write(uscToken.GetText("[ME_TXT-TileHorizontally]", True))
        __w.Write("</option>" & vbCrLf & "                                <option value=""repeat-y"">")
        __w.Write(uscToken.GetText("[ME_TXT-TileVertically]", True))
        __w.Write("</option>" & vbCrLf & "                                <option value=""repeat"">")
        __w.Write(uscToken.GetText("[ME_TXT-TileHorizontallyAndVertically]", True))
        __w.Write("</option>" & vbCrLf & "                              </select>" & vbCrLf & "                            </td>" & vbCrLf & "                          </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        ' Index 14 is the personalise footer. The last write closes PersonaliseSection and the two
        ' shell divs opened at the start of this method.
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "        " & vbTab & "</div>" & vbCrLf & "        </div>" & vbCrLf & "    ")
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_general_aspx)
        ' With event validation off, posted values are not checked against the values registered
        ' during rendering.
        __ctrl.EnableEventValidation = False
        ' Culture is initialized before any child control is created, and so before any localized
        ' text is fetched.
        Me.InitializeCulture()
        ' The token control is built first, because both render delegates read uscToken.
        Dim tokenControl As Global.ASP.mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
        Dim headControl As HtmlHead
        Dim fileUploadControl As Global.ASP.mondo_lang_controls_uscfileupload_ascx
        Dim formControl As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        ' Page children go in this order: token control, DOCTYPE and html literal, head,
        ' body-opening literal, file-upload control, whitespace, form, closing literal. Because
        ' the token control renders before the DOCTYPE literal, any output it produces comes
        ' before it.
        parser.AddParsedSubObject(tokenControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"" >" & vbCrLf))
        headControl = Me.__BuildControl__control2()
        parser.AddParsedSubObject(headControl)
        ' The body runs PageLoad on load and ScrollTo on hash changes. The _AccountSettings,
        ' _PasswordRecovery and other anchors in the form are the targets those hashes can name.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body class=""options_background"" onhashchange=""ScrollTo();"" onload=""PageLoad();"" style=""-ms-scroll-chaining:none;"">" & vbCrLf & "  <div class=""level0_shell options"">" & vbCrLf & vbCrLf & "    "))
        fileUploadControl = Me.__BuildControluscFileUpload()
        ' The file-upload control sits outside the form, directly in the body shell, and posts
        ' through its own action URL.
        parser.AddParsedSubObject(fileUploadControl)
        parser.AddParsedSubObject(New LiteralControl("            " & vbCrLf & "    "))
        formControl = Me.__BuildControlgeneralform()
        parser.AddParsedSubObject(formControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "  </div><!-- level0_shell -->" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' The resource pointer has to be set before the tree is built and rendered; every
        ' WriteUTF8ResourceString call reads from it by offset, starting at base offset 0.
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        ' Each instance adds the shared dependency list prepared in the constructor.
        Me.AddWrappedFileDependencies(__fileDependencies)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' Returns a fixed value that is the same for every instance of this page type.
        Return 1373318207
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        ' Adds nothing of its own; the base class runs the request through the page lifecycle,
        ' which calls FrameworkInitialize and the render delegates.
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
