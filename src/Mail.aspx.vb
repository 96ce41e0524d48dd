Imports CylaTia.Clients.WebMail
Imports CylaTia.WebMail
Namespace ASP
''' <summary>
''' Page class for the mail settings form. Builder methods add child controls in a fixed order, and
''' the render methods pick them out by position. Both sides must change together.
''' </summary>
Public Class mondo_lang_sys_forms_mail_aspx
    Inherits CylaTia.Clients.WebMail.Mail
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' These fields are shared by every instance in the application domain. The first page
    ''' constructed loads the string resource and file dependencies, and later instances reuse them.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the block returned by ReadStringResource. Every WriteUTF8ResourceString call in the
    ''' render methods passes an offset and a length into this one block, so those numbers are only
    ''' valid together with this resource and must change together with it.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Holds the wrapped form of the six dependency paths. It is built once, in the first
    ''' constructor, and FrameworkInitialize hands the same object to AddWrappedFileDependencies for
    ''' every later instance.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' DebuggerNonUserCode marks the constructor as non-user code. With Just My Code enabled, the
    ''' debugger steps over it, as it does over each builder method carrying the same attribute.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' Set on every instance, before the shared check, so each page knows its own app-relative
        ' path. The same string is dependency slot 0 below, so moving the page file means changing
        ' both.
        Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/Mail.aspx"
        ' Only the first instance does the loading. The flag is set last, after both shared fields
        ' are filled.
        If Not __initialized Then
            ' ReadStringResource is an instance call, but its result lands in a shared field. The
            ' block read by the first page therefore serves every page of this type built
            ' afterwards in the application domain.
            __stringResource = Me.ReadStringResource()
            ' An upper bound of 5 gives six slots, 0 through 5: the page itself and the five user
            ' controls it includes. Adding another control file means raising the bound as well.
            Dim dependencies(5) As String
            ' Listing the page's own markup file in slot 0 means an edit to it invalidates the
            ' page, just as an edit to any of the included control files does.
            dependencies(0) = "~/Mondo/lang/sys/Forms/Mail.aspx"
            dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
            dependencies(2) = "~/Mondo/lang/Controls/uscpageborder_start.ascx"
            dependencies(3) = "~/Mondo/lang/Controls/uscpageborder_end.ascx"
            dependencies(4) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
            ' Slot 5 is the language token control. Its GetText calls supply the title and every
            ' translated label that the render methods write.
            dependencies(5) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
            ' Edits to any listed file invalidate this page. A control file used by the page but
            ' left off this list would not be tracked.
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' If anything above throws before this assignment, the flag stays False, and the next
            ' page constructed repeats both the resource read and the dependency setup.
            __initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Read from the current request's context on each access. No value is cached on the page, so a
    ''' profile swapped during the request is seen on the next read.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            ' CType throws InvalidCastException when the request's profile is not a
            ' DefaultProfile, rather than returning Nothing.
            Return CType(Me.Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            ' With this False, methods named like Page_Load are not hooked up by name. Handlers
            ' for this page have to be attached explicitly.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Read from the request context on every access, like Profile, and never stored in a field.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As global_asax
        Get
            ' Same rule as Profile: the cast throws if the application instance is another type.
            Return CType(Me.Context.ApplicationInstance, global_asax)
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
        ' uscToken must be assigned before the head renders, because the title and all page text
        ' call uscToken.GetText.
        Dim ctrl As New mondo_lang_controls_usclanguagetoken_ascx()
        ' The field is assigned before InitializeAsUserControl and before the ID, so uscToken is
        ' reachable as soon as the control exists. The render delegates reach it through this
        ' field, never through a Controls index.
        Me.uscToken = ctrl
        ' Binds the user control to this page so it takes part in the page lifecycle as a child.
        ' Every user control builder in this class makes the same call straight after creating the
        ' control.
        ctrl.InitializeAsUserControl(Me.Page)
        ' The ID equals the field name. Neither the page nor the form adds a naming prefix here,
        ' so the rendered id is this same string.
        ctrl.ID = "uscToken"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As System.Web.UI.HtmlControls.HtmlTitle
        ' The title is created with no text. Its content is supplied only by the render delegate
        ' set below.
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTitle()
        ' The title text is fetched from the language token at render time, not when the control
        ' is built.
        ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control3))
        Return ctrl
    End Function

    ''' <summary>
    ''' Called by the title control in place of its own rendering. parameterContainer is the title,
    ''' but the text is fetched straight from uscToken, so the title's own children play no part.
    ''' </summary>
    Private Sub __Render__control3(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        ' Every GetText call in this class passes True as the second argument. What that flag
        ' selects is decided inside the token control.
        __w.Write(uscToken.GetText("[ME_TXT-Mail]", True))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As System.Web.UI.HtmlControls.HtmlMeta
        ' No render delegate is set on the meta element, so it renders itself normally from the
        ' attributes and Content given here.
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlMeta()
        ' http-equiv is set as a raw attribute. Together with Content it declares UTF-8 for the
        ' whole page, including text written by WriteUTF8ResourceString.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
        ' Content is the half of the pair that carries the charset value. http-equiv, set just
        ' above, names the header it stands in for.
        ctrl.Content = "text/html; charset=utf-8"
        Return ctrl
    End Function

    ''' <summary>
    ''' Same shape as the token builder: assign the field, initialise against the page, then set the
    ''' ID. No other properties are given to the style header control.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUscStyleHeader1() As mondo_lang_controls_uscstyleheader_ascx
        Dim ctrl As New mondo_lang_controls_uscstyleheader_ascx()
        Me.UscStyleHeader1 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "UscStyleHeader1"
        Return ctrl
    End Function

    ''' <summary>
    ''' The scripts include control is built the same way as the style header. It ends up at head
    ''' index 3, just before the editor script includes that the head delegate writes.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptsInclude() As mondo_lang_controls_scriptsinclude_ascx
        Dim ctrl As New mondo_lang_controls_scriptsinclude_ascx()
        Me.ScriptsInclude = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "ScriptsInclude"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlHead
        ' Head children in order: 0 title, 1 meta, 2 style header, 3 scripts include.
        ' __Render__control2 renders them by these indices.
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlHead("head")
        ' The title is built first, so it is the first object passed to AddParsedSubObject and
        ' sits at index 0 of the head's Controls.
        Dim title As System.Web.UI.HtmlControls.HtmlTitle = Me.__BuildControl__control3()
        Dim meta As System.Web.UI.HtmlControls.HtmlMeta
        Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
        Dim scripts As mondo_lang_controls_scriptsinclude_ascx
        ' Children are added through IParserAccessor, the interface the framework uses when it
        ' builds control trees from markup, rather than by calling Controls.Add on the head.
        Dim parser As System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(title)
        meta = Me.__BuildControl__control4()
        parser.AddParsedSubObject(meta)
        styleHeader = Me.__BuildControlUscStyleHeader1()
        ' The style header becomes index 2. The head delegate renders it after the title and the
        ' charset meta.
        parser.AddParsedSubObject(styleHeader)
        scripts = Me.__BuildControlScriptsInclude()
        ' The scripts include becomes index 3, the last of the head's four children.
        parser.AddParsedSubObject(scripts)
        ' The delegate replaces the head's own rendering, so child controls appear only where the
        ' delegate renders them.
        ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control2))
        Return ctrl
    End Function

    ''' <summary>
    ''' Renders the head: the four child controls, then editor script includes, then inline script
    ''' built from resource slices and conditional statements.
    ''' </summary>
    Private Sub __Render__control2(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        ' These indices follow the AddParsedSubObject order in __BuildControl__control2.
        ' Reordering there without matching here renders the wrong control.
        parameterContainer.Controls(0).RenderControl(__w)
        ' Index 1 is the charset meta, written straight after the title.
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        ' Index 3 is the scripts include control. All four children are written before any of the
        ' script text that follows, so their output comes first in the head.
        parameterContainer.Controls(3).RenderControl(__w)
        ' Script include paths are built from SelectedEditor and the virtual application path, so
        ' they resolve under whatever root the application runs in.
        __w.Write(CylaTia.WebMail.Configuration.Editor_ScriptIncludes(SelectedEditor, GetVirtualApplicationPath()))
        ' Resource slices are contiguous: each offset is the previous offset plus its length, e.g.
        ' 230739 + 926 = 231665, the next offset. Changing one slice's length shifts every later
        ' offset. This includes the form's render method, which continues at 281912 (277482 +
        ' 4430).
        Me.WriteUTF8ResourceString(__w, 230739, 926, True)
        ' Output from Editor_PageVariableInitialisation is not part of the resource block. Its
        ' length can therefore change without moving any slice offset, because only block text
        ' counts toward the offsets.
        __w.Write(Editor_PageVariableInitialisation(False))
        ' 7175 bytes from 231665 end at 238840, the offset of the slice written after the
        ' conditional statements. Those statements are literal text and take no room in the block.
        Me.WriteUTF8ResourceString(__w, 231665, 7175, True)
        ' Unlicensed features are hidden by client script, not left out. The table stays in the
        ' markup and only its display style changes.
        If SpellcheckOnSendLicensed() Then
            ' Both branches write the same jQuery call and differ only in the display value. An
            ' empty string removes the inline display style, so the stylesheet's rule for the
            ' table applies again.
            __w.Write(vbCrLf & "            $('#tblSpellcheck').css('display', '');" & vbCrLf & "            ")
        Else
            __w.Write(vbCrLf & "            $('#tblSpellcheck').css('display', 'none');" & vbCrLf & "            ")
        End If
        ' Same pattern for the add-new-contact table. AddNewContactsLicensed is evaluated on each
        ' request, so the choice can differ between requests for the same page.
        If AddNewContactsLicensed() Then
            __w.Write(vbCrLf & "            $('#tblAddNewContact').css('display', '');" & vbCrLf & "            ")
        Else
            __w.Write(vbCrLf & "            $('#tblAddNewContact').css('display', 'none');" & vbCrLf & "            ")
        End If
        ' List 0 is the whitelist and list 1 the blacklist, matching the onchange handlers of
        ' ddlViewWHITELIST and ddlViewBLACKLIST.
        __w.Write(vbCrLf & "            " & vbCrLf & "            ListAccessList(0);" & vbCrLf & "            ListAccessList(1);" & vbCrLf & "            " & vbCrLf & "            ")
        ' Identity and signature lists are only requested on the client when identities are
        ' enabled.
        If bIdentitiesEnabled Then
            __w.Write(vbCrLf & "            ListMailboxIdentities();" & vbCrLf & "            ListMailboxSignatures();" & vbCrLf & "            ")
        End If
        ' 238840 + 31091 = 269931, the offset used for the next slice after the identity check.
        Me.WriteUTF8ResourceString(__w, 238840, 31091, True)
        If bIdentitiesEnabled Then
            Me.Response.Write(CylaTia.WebMail.Configuration.Editor_SetValue(SelectedEditor, "", "", "Identity"))
        End If
        ' 269931 + 781 = 270712, where the slice after the Editor_GetValue output begins.
        Me.WriteUTF8ResourceString(__w, 269931, 781, True)
        ' Editor_GetValue and Editor_SetValue emit script for whichever editor SelectedEditor
        ' names, using "sText" and "Identity". The surrounding script slices therefore do not
        ' depend on the editor choice.
        __w.Write(CylaTia.WebMail.Configuration.Editor_GetValue(SelectedEditor, "sText", "Identity"))
        ' 270712 + 2436 = 273148, the start of the slice that follows the Editor_SetValue output.
        Me.WriteUTF8ResourceString(__w, 270712, 2436, True)
        ' Here the second argument is the variable name sText. The call inside the identity check
        ' above passes empty strings in both of those places.
        __w.Write(CylaTia.WebMail.Configuration.Editor_SetValue(SelectedEditor, "sText", "", "Identity"))
        ' 273148 + 2995 = 276143, the offset at which the identity branch slice begins.
        Me.WriteUTF8ResourceString(__w, 273148, 2995, True)
        ' Only one of these two slices is written per request. Both stay in the resource block and
        ' keep their offsets whether used or not.
        If bIdentitiesEnabled Then
            ' 1078 bytes from 276143 end at 277221, exactly where the other branch's slice starts,
            ' so the two alternatives sit back to back in the block.
            Me.WriteUTF8ResourceString(__w, 276143, 1078, True)
        Else
            ' 277221 + 261 = 277482, the offset of the closing slice written in both cases.
            Me.WriteUTF8ResourceString(__w, 277221, 261, True)
        End If
        ' This last head slice is written whatever bIdentitiesEnabled is. Its end, at 281912, is
        ' where the form body's slices begin.
        Me.WriteUTF8ResourceString(__w, 277482, 4430, True)
    End Sub

    ''' <summary>
    ''' Each settings section opens with a header frame and closes with a footer frame. The form's
    ''' render method writes the section markup between them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlEditorFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        ' The page field is set before the control is initialised, the same order used by every
        ' frame builder here.
        Me.EditorFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "EditorFrameHeader"
        ' HasHelp and HelpTopic are set only after the ID. The topic string is passed to the
        ' border control, and two headers here use the same "Settings" topic: this one and
        ' EmailSignatureFrameHeader.
        ctrl.HasHelp = True
        ctrl.HelpTopic = "Settings"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkSpellcheck() As System.Web.UI.WebControls.CheckBox
        Dim ctrl As New System.Web.UI.WebControls.CheckBox()
        Me.chkSpellcheck = ctrl
        ' ApplyStyleSheetSkin(Me) applies the page's stylesheet theme skin for this control type.
        ' Properties set after the call, such as CssClass, take precedence over values from the
        ' skin.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkSpellcheck"
        ' On a CheckBox, CssClass is written on a span that wraps the input, not on the input
        ' element itself.
        ctrl.CssClass = "checkbox"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControloptFont() As System.Web.UI.WebControls.DropDownList
        Dim ctrl As New System.Web.UI.WebControls.DropDownList()
        Me.optFont = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ' Here the class is set as a raw attribute while CssClass stays empty. The text boxes and
        ' checkboxes in this class use CssClass instead.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "select")
        ctrl.ID = "optFont"
        ' The inline width:auto lets the list take the width of its content, rather than a width
        ' set by a style rule.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:auto;")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEditorFontSize() As System.Web.UI.WebControls.TextBox
        Dim ctrl As New System.Web.UI.WebControls.TextBox()
        Me.txtEditorFontSize = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtEditorFontSize"
        ' CssClass gives the box the same textfield class used by txtSubject, txtRedirect and the
        ' plain whitelist and blacklist inputs.
        ctrl.CssClass = "textfield"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("value", "")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkAddNewContact() As System.Web.UI.WebControls.CheckBox
        Dim ctrl As New System.Web.UI.WebControls.CheckBox()
        Me.chkAddNewContact = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ' The ID must match the label's for="chkAddNewContact" in __Rendergenform. Because no
        ' naming prefix is added, that label points at this checkbox's rendered id.
        ctrl.ID = "chkAddNewContact"
        ctrl.CssClass = "checkbox"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("value", "")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlEditorFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        ' Footers take no help settings. Each one only closes the frame whose header comes earlier
        ' in the form's Controls.
        Me.EditorFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "EditorFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlAutoResponseFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.AutoResponseFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "AutoResponseFrameHeader"
        ctrl.HasHelp = True
        ' The topic "Auto_Response" is the only help topic in this class that contains an
        ' underscore.
        ctrl.HelpTopic = "Auto_Response"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkEnableAutoResponse() As System.Web.UI.WebControls.CheckBox
        Dim ctrl As New System.Web.UI.WebControls.CheckBox()
        Me.chkEnableAutoResponse = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkEnableAutoResponse"
        ctrl.CssClass = "checkbox"
        ' Clicking runs SetAutoResponseControlsStatus on the client. AutoPostBack is left at its
        ' default, so no postback happens.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "SetAutoResponseControlsStatus();")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("value", "")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtSubject() As System.Web.UI.WebControls.TextBox
        Dim ctrl As New System.Web.UI.WebControls.TextBox()
        Me.txtSubject = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ' name is set as a raw attribute equal to the ID, as it is on txtAutoResponse and
        ' txtRedirect.
        ctrl.ID = "txtSubject"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("name", "txtSubject")
        ctrl.CssClass = "textfield"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtAutoResponse() As System.Web.UI.WebControls.TextBox
        Dim ctrl As New System.Web.UI.WebControls.TextBox()
        Me.txtAutoResponse = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAutoResponse"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("name", "txtAutoResponse")
        ' MultiLine makes the box render as a textarea. The Rows value set next gives it five
        ' visible lines.
        ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine
        ctrl.Rows = 5
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkEnableOOFRestriction() As System.Web.UI.WebControls.CheckBox
        Dim ctrl As New System.Web.UI.WebControls.CheckBox()
        Me.chkEnableOOFRestriction = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkEnableOOFRestriction"
        ctrl.CssClass = "checkbox"
        ' Same pattern: the restriction checkbox only drives client script through
        ' SetOOFRestrictionControlsStatus.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "SetOOFRestrictionControlsStatus();")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("value", "")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlAutoResponseFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.AutoResponseFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "AutoResponseFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlMailboxRedirectionFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.MailboxRedirectionFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ' The redirection frame header becomes index 12 of the form. Its footer,
        ' MailboxRedirectionFrameFooter, becomes index 16.
        ctrl.ID = "MailboxRedirectionFrameHeader"
        ctrl.HasHelp = True
        ctrl.HelpTopic = "Redirection"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkRedirect() As System.Web.UI.WebControls.CheckBox
        Dim ctrl As New System.Web.UI.WebControls.CheckBox()
        Me.chkRedirect = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ' The ID must match label for="chkRedirect" in __Rendergenform. Renaming one without the
        ' other detaches the label from the checkbox.
        ctrl.ID = "chkRedirect"
        ctrl.CssClass = "checkbox"
        ' Same pattern for forwarding: clicking calls SetRedirectionControlsStatus on the client
        ' without posting.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "SetRedirectionControlsStatus();")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("value", "")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtRedirect() As System.Web.UI.WebControls.TextBox
        Dim ctrl As New System.Web.UI.WebControls.TextBox()
        Me.txtRedirect = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtRedirect"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("name", "txtRedirect")
        ctrl.CssClass = "textfield"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkKeepCopy() As System.Web.UI.WebControls.CheckBox
        Dim ctrl As New System.Web.UI.WebControls.CheckBox()
        Me.chkKeepCopy = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkKeepCopy"
        ctrl.CssClass = "checkbox"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("value", "")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlMailboxRedirectionFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.MailboxRedirectionFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "MailboxRedirectionFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlIdentitiesFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.IdentitiesFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "IdentitiesFrameHeader"
        ctrl.HasHelp = True
        ctrl.HelpTopic = "Identities"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUscPageBorder_End1() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        ' UscPageBorder_End1 closes the frame opened by IdentitiesFrameHeader. End2, End3 and End4
        ' close the identity properties, signatures and signature properties frames, in that
        ' order.
        Me.UscPageBorder_End1 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "UscPageBorder_End1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlIdentityPropsFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.IdentityPropsFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "IdentityPropsFrameHeader"
        ctrl.HasHelp = True
        ctrl.HelpTopic = "IdentityProperties"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUscPageBorder_End2() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.UscPageBorder_End2 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "UscPageBorder_End2"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSignaturesFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.SignaturesFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "SignaturesFrameHeader"
        ctrl.HasHelp = True
        ctrl.HelpTopic = "Signatures"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUscPageBorder_End3() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.UscPageBorder_End3 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "UscPageBorder_End3"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSignaturePropsFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.SignaturePropsFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "SignaturePropsFrameHeader"
        ctrl.HasHelp = True
        ctrl.HelpTopic = "SignatureProperties"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtIdentitySignatureText() As System.Web.UI.WebControls.TextBox
        Dim ctrl As New System.Web.UI.WebControls.TextBox()
        Me.txtIdentitySignatureText = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtIdentitySignatureText"
        ' Size is fixed by an inline style rather than by the Width and Height properties.
        ' txtSignatureText uses the same style and the same sig_edit class.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:550px;height:150px;")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "sig_edit")
        ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine
        ' Both signature text boxes use tab index 12. Browsers order equal tab indexes by their
        ' position in the document.
        ctrl.TabIndex = 12
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUscPageBorder_End4() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.UscPageBorder_End4 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "UscPageBorder_End4"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlEmailSignatureFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.EmailSignatureFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "EmailSignatureFrameHeader"
        ctrl.HasHelp = True
        ' Uses the same "Settings" help topic as EditorFrameHeader, so both frames lead to the
        ' same help entry.
        ctrl.HelpTopic = "Settings"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkAutoSignature() As System.Web.UI.WebControls.CheckBox
        Dim ctrl As New System.Web.UI.WebControls.CheckBox()
        Me.chkAutoSignature = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkAutoSignature"
        ctrl.CssClass = "checkbox"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("value", "")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtSignatureText() As System.Web.UI.WebControls.TextBox
        Dim ctrl As New System.Web.UI.WebControls.TextBox()
        Me.txtSignatureText = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtSignatureText"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:550px;height:150px;")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "sig_edit")
        ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine
        ctrl.TabIndex = 12
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlEmailSignatureFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.EmailSignatureFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "EmailSignatureFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlWhiteListFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.WhiteListFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "WhiteListFrameHeader"
        ctrl.HasHelp = True
        ctrl.HelpTopic = "Whitelist"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlWhiteListFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.WhiteListFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "WhiteListFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBlackListFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.BlackListFrameHeader = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "BlackListFrameHeader"
        ' Unlike WhiteListFrameHeader, no HasHelp or HelpTopic is set here, so this header uses
        ' whatever defaults the border control has for both.
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBlackListFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.BlackListFrameFooter = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "BlackListFrameFooter"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlgenform() As System.Web.UI.HtmlControls.HtmlForm
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlForm()
        ' The form field is set before any children are built, so the page can reach genform while
        ' the rest of the tree is still being assembled.
        Me.genform = ctrl
        ctrl.ID = "genform"
        ' Only the first child is built at its declaration. The remaining locals are filled one by
        ' one below, each just before it is added.
        Dim ctlEditorFrameHeader As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlEditorFrameHeader()
        Dim ctlTxtAutoResponse As System.Web.UI.WebControls.TextBox
        Dim ctlChkEnableOOFRestriction As System.Web.UI.WebControls.CheckBox
        Dim ctlAutoResponseFrameFooter As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlMailboxRedirectionFrameHeader As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctlChkRedirect As System.Web.UI.WebControls.CheckBox
        Dim ctlTxtRedirect As System.Web.UI.WebControls.TextBox
        Dim ctlChkKeepCopy As System.Web.UI.WebControls.CheckBox
        Dim ctlMailboxRedirectionFrameFooter As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlIdentitiesFrameHeader As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctlPageBorderEnd1 As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlChkSpellcheck As System.Web.UI.WebControls.CheckBox
        Dim ctlIdentityPropsFrameHeader As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctlPageBorderEnd2 As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlSignaturesFrameHeader As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctlPageBorderEnd3 As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlSignaturePropsFrameHeader As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctlTxtIdentitySignatureText As System.Web.UI.WebControls.TextBox
        Dim ctlPageBorderEnd4 As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlEmailSignatureFrameHeader As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctlChkAutoSignature As System.Web.UI.WebControls.CheckBox
        Dim ctlTxtSignatureText As System.Web.UI.WebControls.TextBox
        Dim ctlOptFont As System.Web.UI.WebControls.DropDownList
        Dim ctlEmailSignatureFrameFooter As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlWhiteListFrameHeader As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctlWhiteListFrameFooter As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlBlackListFrameHeader As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctlBlackListFrameFooter As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlTxtEditorFontSize As System.Web.UI.WebControls.TextBox
        Dim ctlChkAddNewContact As System.Web.UI.WebControls.CheckBox
        Dim ctlEditorFrameFooter As mondo_lang_controls_uscpageborder_end_ascx
        Dim ctlAutoResponseFrameHeader As mondo_lang_controls_uscpageborder_start_ascx
        Dim ctlChkEnableAutoResponse As System.Web.UI.WebControls.CheckBox
        Dim ctlTxtSubject As System.Web.UI.WebControls.TextBox
        ' Form children by index, as used in __Rendergenform: 0 EditorFrameHeader, 1
        ' chkSpellcheck, 2 optFont, 3 txtEditorFontSize, 4 chkAddNewContact, 5 EditorFrameFooter.
        ' 6 to 11 are the auto-response header, checkbox, subject, message, restriction checkbox
        ' and footer. 12 to 16 are the redirection header, checkbox, address, keep-copy box and
        ' footer. 17 to 25 are the identity and signature frames, with txtIdentitySignatureText at
        ' 24. 26 to 29 are the email signature frames and fields, and 30 to 33 the whitelist and
        ' blacklist frames.
        Dim parser As System.Web.UI.IParserAccessor = ctrl
        ' The add order fixes the indices. A control inserted anywhere in this sequence shifts
        ' every later index in __Rendergenform.
        parser.AddParsedSubObject(ctlEditorFrameHeader)
        ctlChkSpellcheck = Me.__BuildControlchkSpellcheck()
        parser.AddParsedSubObject(ctlChkSpellcheck)
        ctlOptFont = Me.__BuildControloptFont()
        parser.AddParsedSubObject(ctlOptFont)
        ctlTxtEditorFontSize = Me.__BuildControltxtEditorFontSize()
        parser.AddParsedSubObject(ctlTxtEditorFontSize)
        ctlChkAddNewContact = Me.__BuildControlchkAddNewContact()
        parser.AddParsedSubObject(ctlChkAddNewContact)
        ctlEditorFrameFooter = Me.__BuildControlEditorFrameFooter()
        parser.AddParsedSubObject(ctlEditorFrameFooter)
        ctlAutoResponseFrameHeader = Me.__BuildControlAutoResponseFrameHeader()
        parser.AddParsedSubObject(ctlAutoResponseFrameHeader)
        ctlChkEnableAutoResponse = Me.__BuildControlchkEnableAutoResponse()
        parser.AddParsedSubObject(ctlChkEnableAutoResponse)
        ctlTxtSubject = Me.__BuildControltxtSubject()
        parser.AddParsedSubObject(ctlTxtSubject)
        ctlTxtAutoResponse = Me.__BuildControltxtAutoResponse()
        parser.AddParsedSubObject(ctlTxtAutoResponse)
        ' chkEnableOOFRestriction is always added, even when restrictions are disabled and it is
        ' not rendered. It therefore always holds index 10.
        ctlChkEnableOOFRestriction = Me.__BuildControlchkEnableOOFRestriction()
        ' Index 10 is added whatever AutoResponderRestrictionsEnabled returns, because that check
        ' runs only at render time, inside __Rendergenform.
        parser.AddParsedSubObject(ctlChkEnableOOFRestriction)
        ctlAutoResponseFrameFooter = Me.__BuildControlAutoResponseFrameFooter()
        parser.AddParsedSubObject(ctlAutoResponseFrameFooter)
        ctlMailboxRedirectionFrameHeader = Me.__BuildControlMailboxRedirectionFrameHeader()
        parser.AddParsedSubObject(ctlMailboxRedirectionFrameHeader)
        ctlChkRedirect = Me.__BuildControlchkRedirect()
        parser.AddParsedSubObject(ctlChkRedirect)
        ctlTxtRedirect = Me.__BuildControltxtRedirect()
        parser.AddParsedSubObject(ctlTxtRedirect)
        ctlChkKeepCopy = Me.__BuildControlchkKeepCopy()
        parser.AddParsedSubObject(ctlChkKeepCopy)
        ctlMailboxRedirectionFrameFooter = Me.__BuildControlMailboxRedirectionFrameFooter()
        parser.AddParsedSubObject(ctlMailboxRedirectionFrameFooter)
        ctlIdentitiesFrameHeader = Me.__BuildControlIdentitiesFrameHeader()
        parser.AddParsedSubObject(ctlIdentitiesFrameHeader)
        ctlPageBorderEnd1 = Me.__BuildControlUscPageBorder_End1()
        parser.AddParsedSubObject(ctlPageBorderEnd1)
        ctlIdentityPropsFrameHeader = Me.__BuildControlIdentityPropsFrameHeader()
        parser.AddParsedSubObject(ctlIdentityPropsFrameHeader)
        ctlPageBorderEnd2 = Me.__BuildControlUscPageBorder_End2()
        parser.AddParsedSubObject(ctlPageBorderEnd2)
        ctlSignaturesFrameHeader = Me.__BuildControlSignaturesFrameHeader()
        parser.AddParsedSubObject(ctlSignaturesFrameHeader)
        ctlPageBorderEnd3 = Me.__BuildControlUscPageBorder_End3()
        parser.AddParsedSubObject(ctlPageBorderEnd3)
        ctlSignaturePropsFrameHeader = Me.__BuildControlSignaturePropsFrameHeader()
        parser.AddParsedSubObject(ctlSignaturePropsFrameHeader)
        ctlTxtIdentitySignatureText = Me.__BuildControltxtIdentitySignatureText()
        parser.AddParsedSubObject(ctlTxtIdentitySignatureText)
        ctlPageBorderEnd4 = Me.__BuildControlUscPageBorder_End4()
        parser.AddParsedSubObject(ctlPageBorderEnd4)
        ctlEmailSignatureFrameHeader = Me.__BuildControlEmailSignatureFrameHeader()
        parser.AddParsedSubObject(ctlEmailSignatureFrameHeader)
        ctlChkAutoSignature = Me.__BuildControlchkAutoSignature()
        parser.AddParsedSubObject(ctlChkAutoSignature)
        ctlTxtSignatureText = Me.__BuildControltxtSignatureText()
        parser.AddParsedSubObject(ctlTxtSignatureText)
        ctlEmailSignatureFrameFooter = Me.__BuildControlEmailSignatureFrameFooter()
        parser.AddParsedSubObject(ctlEmailSignatureFrameFooter)
        ctlWhiteListFrameHeader = Me.__BuildControlWhiteListFrameHeader()
        parser.AddParsedSubObject(ctlWhiteListFrameHeader)
        ctlWhiteListFrameFooter = Me.__BuildControlWhiteListFrameFooter()
        parser.AddParsedSubObject(ctlWhiteListFrameFooter)
        ctlBlackListFrameHeader = Me.__BuildControlBlackListFrameHeader()
        parser.AddParsedSubObject(ctlBlackListFrameHeader)
        ctlBlackListFrameFooter = Me.__BuildControlBlackListFrameFooter()
        parser.AddParsedSubObject(ctlBlackListFrameFooter)
        ' The delegate is set after all 34 children have been added. From here on the form renders
        ' only through __Rendergenform, which reads indices 0 through 33.
        ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Rendergenform))
        Return ctrl
    End Function

    ''' <summary>
    ''' Renders the form body section by section. Plain-HTML parts, such as the list view selects
    ''' and the address inputs, are not server controls. They are not reachable through Controls and
    ''' carry no view state.
    ''' </summary>
    Private Sub __Rendergenform(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        Me.WriteFormValidationField()
        __w.Write(vbCrLf & "        <div id=""options_shell_js"">" & vbCrLf & "            <div class=""options_shell_inner"">" & vbCrLf & "            " & vbCrLf & "                <!-- Editor -->" & vbCrLf & "                <a id=""_Editor""></a>" & vbCrLf & "                <div id=""EditorSection"">" & vbCrLf & "                ")
        ' Index 0 opens the editor frame. Every section below repeats the same shape: anchor,
        ' section div, header frame, slices and fields, footer frame.
        parameterContainer.Controls(0).RenderControl(__w)
        ' 281912 + 293 = 282205, the next slice. The translated text written between the two
        ' slices comes from GetText and takes no room in the block.
        Me.WriteUTF8ResourceString(__w, 281912, 293, True)
        __w.Write(uscToken.GetText("[ME_TXT-ComposeMessageInTheFollowingFormat]", True))
        Me.WriteUTF8ResourceString(__w, 282205, 461, True)
        __w.Write(uscToken.GetText("[ME_TXT-HTMLRichText]", True))
        Me.WriteUTF8ResourceString(__w, 282666, 283, True)
        __w.Write(uscToken.GetText("[ME_TXT-PlainText]", True))
        Me.WriteUTF8ResourceString(__w, 282949, 599, True)
        ' Index 1, the spellcheck checkbox. The literal that follows closes its cell with </td>
        ' and opens the cell that holds its label.
        parameterContainer.Controls(1).RenderControl(__w)
        ' The for attribute names chkSpellcheck, the ID set in its builder. Renaming the control
        ' without changing this string breaks the link between label and checkbox.
        __w.Write("</td>" & vbCrLf & "                            <td><label for=""chkSpellcheck"">")
        __w.Write(uscToken.GetText("[ME_TXT-SpellcheckEmailsBeforeSending]", True))
        Me.WriteUTF8ResourceString(__w, 283548, 478, True)
        __w.Write(uscToken.GetText("[ME_TXT-EditorFont]", True))
        __w.Write(":</div> ")
        ' optFont, index 2, follows the "Editor font" label and its closing div.
        parameterContainer.Controls(2).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 284026, 462, True)
        __w.Write(uscToken.GetText("[ME_TXT-EditorFontSize]", True))
        __w.Write(":</div>")
        ' txtEditorFontSize, index 3. The slice after it starts at 284488, which is 284026 + 462.
        parameterContainer.Controls(3).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 284488, 646, True)
        __w.Write(uscToken.GetText("[ME_TXT-ComposeAndViewMessagesInNewWindow]", True))
        __w.Write("</label></td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          <tr>" & vbCrLf & "                            <td class=""options_table_checkbox"">")
        ' Index 4, chkAddNewContact. It sits in a cell with class options_table_checkbox, the
        ' class also used for chkKeepCopy.
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                            <td><label for=""chkAddNewContact"">")
        __w.Write(uscToken.GetText("[ME_TXT-AddNewContactsOnSend]", True))
        __w.Write("</label></td>" & vbCrLf & "                          </tr>" & vbCrLf & vbCrLf & "                        </table>" & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        ' Index 5 closes the editor frame only after the table and the options panel div have been
        ' closed by the literal above.
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                <!-- Auto Response -->" & vbCrLf & "                <a id=""_AutoResponse""></a>" & vbCrLf & "                <div id=""AutoResponseSection"">" & vbCrLf & "                ")
        parameterContainer.Controls(6).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 285134, 421, True)
        ' Index 7, chkEnableAutoResponse, is written between slice 285134 (421 bytes) and the
        ' label cell that names it.
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                            <td><h2><label for=""chkEnableAutoResponse"">")
        __w.Write(uscToken.GetText("[ME_TXT-EnableAutoResponse]", True))
        Me.WriteUTF8ResourceString(__w, 285555, 372, True)
        __w.Write(uscToken.GetText("[ME_TXT-Subject]", True))
        __w.Write(":</div></td>" & vbCrLf & "                            <td>")
        ' Index 8, txtSubject, is placed in the second cell of the subject row.
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          <tr>" & vbCrLf & "                            <td class=""options_form_table_label"" style=""vertical-align:top;""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-MessageContents]", True))
        __w.Write(":</div></td>" & vbCrLf & "                            <td>")
        ' Index 9, txtAutoResponse, fills the message row. Its label cell is top-aligned to match
        ' the five-line textarea.
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          ")
        ' When this is false, index 10 is skipped but stays in the tree. Its slices from 285927 up
        ' to 287854 remain in the resource block. The next slice at 288942 follows on from 287854
        ' + 1088.
        If AutoResponderRestrictionsEnabled() Then
            Me.WriteUTF8ResourceString(__w, 285927, 327, True)
            parameterContainer.Controls(10).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & "                                    <td><h2><label for=""chkEnableOOFRestriction"">")
            __w.Write(uscToken.GetText("[ME_TXT-EnableOOFRestriction]", True))
            Me.WriteUTF8ResourceString(__w, 286254, 356, True)
            ' Within the restriction block, only the checkbox and the start and finish labels are
            ' written outside the resource slices.
            __w.Write(uscToken.GetText("[ME_TXT-StartTime]", True))
            Me.WriteUTF8ResourceString(__w, 286610, 1244, True)
            __w.Write(uscToken.GetText("[ME_TXT-FinishTime]", True))
            Me.WriteUTF8ResourceString(__w, 287854, 1088, True)
        End If
        __w.Write(vbCrLf & "                        </table>" & vbCrLf & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        ' Index 11 closes the auto-response frame whether or not the restriction block was
        ' written, so the frame's header and footer always stay paired.
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                <!-- Mailbox Redirection -->" & vbCrLf & "                <a id=""_Redirection""></a>" & vbCrLf & "                <div id=""RedirectionSection"">" & vbCrLf & "                ")
        parameterContainer.Controls(12).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 288942, 412, True)
        ' Index 13, chkRedirect. Its label cell carries the options_table_minWidth class.
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                            <td class=""options_table_minWidth""><div class=""options_form_label""><label for=""chkRedirect"">")
        __w.Write(uscToken.GetText("[ME_TXT-Redirectmailto]", True))
        __w.Write(":</label></div></td>" & vbCrLf & "                            <td class=""options_table_txtfield_right"">")
        ' Index 14, txtRedirect, sits in the same row as the redirect label, in a cell with class
        ' options_table_txtfield_right.
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          <tr>" & vbCrLf & "                            <td class=""options_table_checkbox"">")
        ' Index 15, chkKeepCopy. Its label cell below carries the redirectionStatus class, and the
        ' label div carries the idled class.
        parameterContainer.Controls(15).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                            <td class=""options_form_table_td redirectionStatus"" colspan=""2""><div class=""options_form_label idled""><label for=""chkKeepCopy"">")
        __w.Write(uscToken.GetText("[ME_TXT-Keepacopyinthemailbox]", True))
        __w.Write("</label></div></td>" & vbCrLf & "                          </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        parameterContainer.Controls(16).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "                <!-- Identities -->" & vbCrLf & "                <a id=""_Identities""></a>" & vbCrLf & "                <div id=""IdentitiesList"">" & vbCrLf & "                ")
        parameterContainer.Controls(17).RenderControl(__w)
        ' 289354 is 288942 + 412, so the identities list slices follow directly on from the
        ' redirection slice.
        Me.WriteUTF8ResourceString(__w, 289354, 298, True)
        __w.Write(uscToken.GetText("[ME_TXT-IdentitiesDescription...]", True))
        Me.WriteUTF8ResourceString(__w, 289652, 948, True)
        __w.Write(uscToken.GetText("[ME_TXT-NewIdentity]", True))
        Me.WriteUTF8ResourceString(__w, 290600, 297, True)
        ' Index 18, End1, closes the identities list frame before the hidden identity properties
        ' section opens.
        parameterContainer.Controls(18).RenderControl(__w)
        ' The identity properties panel is written with display: none. Nothing in this method
        ' shows it.
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                                " & vbCrLf & "                <!-- Identity Properties -->" & vbCrLf & "                <a id=""_IdentityProperties""></a>" & vbCrLf & "                <div id=""IdentityPropertiesDiv"" style=""display: none;"">" & vbCrLf & "                ")
        ' The header frame is rendered inside the hidden div, so the whole identity properties
        ' frame, border included, starts out hidden.
        parameterContainer.Controls(19).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 290897, 356, True)
        __w.Write(uscToken.GetText("[ME_TXT-Name]", True))
        Me.WriteUTF8ResourceString(__w, 291253, 440, True)
        __w.Write(uscToken.GetText("[ME_TXT-EmailAddress]", True))
        Me.WriteUTF8ResourceString(__w, 291693, 441, True)
        __w.Write(uscToken.GetText("[ME_TXT-ReplyToAddr]", True))
        Me.WriteUTF8ResourceString(__w, 292134, 819, True)
        __w.Write(uscToken.GetText("[ME_TXT-Signature]", True))
        Me.WriteUTF8ResourceString(__w, 292953, 499, True)
        __w.Write(uscToken.GetText("[ME_TXT-SignaturePreview]", True))
        Me.WriteUTF8ResourceString(__w, 293452, 266, True)
        __w.Write(uscToken.GetText("[ME_TXT-EditSignature]", True))
        Me.WriteUTF8ResourceString(__w, 293718, 483, True)
        ' The Cancel and Save keys are fetched again later for the signature properties, whitelist
        ' and blacklist panels. Each call looks the text up anew.
        __w.Write(uscToken.GetText("[ME_TXT-Cancel]", True))
        Me.WriteUTF8ResourceString(__w, 294201, 364, True)
        __w.Write(uscToken.GetText("[ME_TXT-Save]", True))
        __w.Write("</div>" & vbCrLf & "                          </div>" & vbCrLf & "                          <div class=""bttn_right""></div>" & vbCrLf & "                        </div>" & vbCrLf & "                      </div>" & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        ' Index 20, End2, closes the identity properties frame inside the still-hidden div.
        parameterContainer.Controls(20).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "                <!-- Signatures -->" & vbCrLf & "                <a id=""_Signatures""></a>" & vbCrLf & "                <div id=""SignaturesList"">" & vbCrLf & "                ")
        parameterContainer.Controls(21).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 294565, 298, True)
        __w.Write(uscToken.GetText("[ME_TXT-SignaturesDescription...]", True))
        Me.WriteUTF8ResourceString(__w, 294863, 1044, True)
        __w.Write(uscToken.GetText("[ME_TXT-NewSignature]", True))
        Me.WriteUTF8ResourceString(__w, 295907, 297, True)
        parameterContainer.Controls(22).RenderControl(__w)
        ' Unlike IdentityPropertiesDiv, SignaturePropertiesDiv is written without an inline
        ' display style.
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "                <!-- Signature Properties -->" & vbCrLf & "                <a id=""_SignatureProperties""></a>" & vbCrLf & "                <div id=""SignaturePropertiesDiv"">" & vbCrLf & "                ")
        parameterContainer.Controls(23).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 296204, 356, True)
        __w.Write(uscToken.GetText("[ME_TXT-Name]", True))
        ' 296560 + 451 = 297011, the slice written just after the text box at index 24.
        Me.WriteUTF8ResourceString(__w, 296560, 451, True)
        Dim signatureEditor As CylaTia.WebMail.Configuration.EditorSelection = SelectedEditor
        ' Index 24 is txtIdentitySignatureText. It is rendered here, inside
        ' SignaturePropertiesDiv.
        parameterContainer.Controls(24).RenderControl(__w)
        __w.Write("                                                                    " & vbCrLf & vbTab & "                   ")
        Me.WriteUTF8ResourceString(__w, 297011, 435, True)
        __w.Write(uscToken.GetText("[ME_TXT-Cancel]", True))
        Me.WriteUTF8ResourceString(__w, 297446, 365, True)
        __w.Write(uscToken.GetText("[ME_TXT-Save]", True))
        __w.Write("</div>" & vbCrLf & "                          </div>" & vbCrLf & "                          <div class=""bttn_right""></div>" & vbCrLf & "                        </div>" & vbCrLf & "                      </div>" & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        ' Index 25, End4, closes the signature properties frame.
        parameterContainer.Controls(25).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "                <!-- Email Signature -->" & vbCrLf & "                <a id=""_EmailSignature""></a>" & vbCrLf & "                <div id=""EmailSignatureSection"">" & vbCrLf & "                ")
        parameterContainer.Controls(26).RenderControl(__w)
        ' 297811 follows the signature panel's last slice: 297446 + 365.
        Me.WriteUTF8ResourceString(__w, 297811, 265, True)
        parameterContainer.Controls(27).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & "                            <td><label for=""chkAutoSignature"">")
        __w.Write(uscToken.GetText("[ME_TXT-EnableEmailSignature]", True))
        Me.WriteUTF8ResourceString(__w, 298076, 320, True)
        Dim emailSignatureEditor As CylaTia.WebMail.Configuration.EditorSelection = SelectedEditor
        ' Index 28 is txtSignatureText, the text box for the email signature section.
        parameterContainer.Controls(28).RenderControl(__w)
        __w.Write("                                                                    " & vbCrLf & "                           ")
        __w.Write("                             " & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "    " & vbCrLf & "                            </td>" & vbCrLf & "                          </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        ' Index 29 closes the email signature frame, after the table and the options panel div
        ' have been closed.
        parameterContainer.Controls(29).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "                " & vbCrLf & "                <!-- Whitelist -->" & vbCrLf & "                <a id=""_Whitelist""></a>" & vbCrLf & "                <div id=""WhiteListSection"">" & vbCrLf & "                ")
        parameterContainer.Controls(30).RenderControl(__w)
        ' 298396 + 335 = 298731, the next whitelist slice.
        Me.WriteUTF8ResourceString(__w, 298396, 335, True)
        __w.Write(uscToken.GetText("[ME_TXT-WhitelistCaption]", True))
        ' Caption and explanation are joined here by a single space. The blacklist section joins
        ' its pair with two spaces.
        __w.Write(" ")
        __w.Write(uscToken.GetText("[ME_TXT-WhitelistExplanation]", True))
        Me.WriteUTF8ResourceString(__w, 298731, 567, True)
        __w.Write(uscToken.GetText("[ME_TXT-View]", True))
        ' Option values 0, 1 and 2 mean all, by sender and by domain. The blacklist select uses
        ' the same values. Changing the selection reruns ListAccessList(0).
        __w.Write(":</div></td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        <select id=""ddlViewWHITELIST"" name=""ddlViewWHITELIST"" onchange=""ListAccessList(0);"">" & vbCrLf & "                                            <option value=""0"">")
        __w.Write(uscToken.GetText("[ME_TXT-All]", True))
        __w.Write("</option>" & vbCrLf & "                                            <option value=""1"">")
        __w.Write(uscToken.GetText("[ME_TXT-BySender]", True))
        __w.Write("</option>" & vbCrLf & "                                            <option value=""2"">")
        __w.Write(uscToken.GetText("[ME_TXT-ByDomain]", True))
        ' 1230 bytes from 299298 end at 300528, the next offset. This is the largest slice in the
        ' whitelist section.
        Me.WriteUTF8ResourceString(__w, 299298, 1230, True)
        __w.Write(uscToken.GetText("[ME_TXT-AddSenderOrDomain]", True))
        Me.WriteUTF8ResourceString(__w, 300528, 500, True)
        __w.Write(uscToken.GetText("[ME_TXT-SenderOrDomain]", True))
        ' WhiteListAddress has no name attribute, so the browser never submits it with the form.
        __w.Write("</h2>" & vbCrLf & "                                        <input id=""WhiteListAddress"" class=""textfield"" type=""text""/><br />" & vbCrLf & "                                        <div class=""options_form_description"">")
        __w.Write(uscToken.GetText("[ME_TXT-AddWhitelistPrompt]", True))
        Me.WriteUTF8ResourceString(__w, 301028, 444, True)
        __w.Write(uscToken.GetText("[ME_TXT-Cancel]", True))
        Me.WriteUTF8ResourceString(__w, 301472, 390, True)
        __w.Write(uscToken.GetText("[ME_TXT-OK]", True))
        Me.WriteUTF8ResourceString(__w, 301862, 557, True)
        ' Index 31 closes the whitelist frame. The blacklist section then opens with its own
        ' anchor and section div.
        parameterContainer.Controls(31).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "            <!-- Blacklist -->" & vbCrLf & "            <a id=""_Blacklist""></a>" & vbCrLf & "            <div id=""BlackListSection"">" & vbCrLf & "            ")
        parameterContainer.Controls(32).RenderControl(__w)
        ' 302419 + 311 = 302730. The blacklist slices follow on from the whitelist's last slice,
        ' 301862 + 557.
        Me.WriteUTF8ResourceString(__w, 302419, 311, True)
        __w.Write(uscToken.GetText("[ME_TXT-BlacklistCaption]", True))
        __w.Write("  ")
        __w.Write(uscToken.GetText("[ME_TXT-BlacklistExplanation]", True))
        Me.WriteUTF8ResourceString(__w, 302730, 523, True)
        __w.Write(uscToken.GetText("[ME_TXT-View]", True))
        ' Same values as the whitelist select; changing the selection reruns ListAccessList(1).
        __w.Write(":</div></td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    <select id=""ddlViewBLACKLIST"" name=""ddlViewBLACKLIST"" onchange=""ListAccessList(1);"">" & vbCrLf & "                                        <option value=""0"">")
        __w.Write(uscToken.GetText("[ME_TXT-All]", True))
        __w.Write("</option>" & vbCrLf & "                                        <option value=""1"">")
        __w.Write(uscToken.GetText("[ME_TXT-BySender]", True))
        __w.Write("</option>" & vbCrLf & "                                        <option value=""2"">")
        __w.Write(uscToken.GetText("[ME_TXT-ByDomain]", True))
        ' 303253 + 1132 = 304385, the offset of the next blacklist slice.
        Me.WriteUTF8ResourceString(__w, 303253, 1132, True)
        __w.Write(uscToken.GetText("[ME_TXT-AddSenderOrDomain]", True))
        Me.WriteUTF8ResourceString(__w, 304385, 464, True)
        __w.Write(uscToken.GetText("[ME_TXT-SenderOrDomain]", True))
        ' BlackListAddress has no name attribute either and is never submitted with the form.
        __w.Write("</h2>" & vbCrLf & "                                    <input id=""BlackListAddress"" class=""textfield"" type=""text""/><br />" & vbCrLf & "                                    <div class=""options_form_description"">")
        __w.Write(uscToken.GetText("[ME_TXT-AddBlacklistPrompt]", True))
        Me.WriteUTF8ResourceString(__w, 304849, 418, True)
        __w.Write(uscToken.GetText("[ME_TXT-Cancel]", True))
        Me.WriteUTF8ResourceString(__w, 305267, 374, True)
        __w.Write(uscToken.GetText("[ME_TXT-OK]", True))
        ' 305641 + 517 = 306158, the end of the last slice that any render method in this class
        ' writes.
        Me.WriteUTF8ResourceString(__w, 305641, 517, True)
        ' Index 33, the blacklist footer, is the form's last child.
        parameterContainer.Controls(33).RenderControl(__w)
        ' The three closing tags end BlackListSection, options_shell_inner and options_shell_js,
        ' the last two being the divs opened at the start of this method.
        __w.Write(vbCrLf & "            </div>" & vbCrLf & "            <!--EndBlacklist-->            " & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    ")
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_mail_aspx)
        ' With event validation off, posted values are not checked against the values registered
        ' at render time.
        __ctrl.EnableEventValidation = False
        ' This runs before any control is built, so culture settings made there already apply to
        ' the first control.
        Me.InitializeCulture()
        ' The language token is the page's first child. It is built before the head, whose title
        ' reads from it.
        Dim languageToken As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
        ' head and form are declared here but only built after the language token and the first
        ' literal have been added, which fixes their places in the page's Controls.
        Dim head As System.Web.UI.HtmlControls.HtmlHead
        Dim form As System.Web.UI.HtmlControls.HtmlForm
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        ' The language token becomes index 0 of the page's Controls, so whatever it renders comes
        ' before the doctype.
        parser.AddParsedSubObject(languageToken)
        ' The markup around the head and form is fixed literal text. Only the head and form have
        ' render delegates.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html>" & vbCrLf))
        head = Me.__BuildControl__control2()
        ' The head becomes index 2, between the opening literal and the literal that opens the
        ' body.
        parser.AddParsedSubObject(head)
        ' PageLoad and ScrollTo are client-side handlers written as fixed text. The section
        ' anchors written in __Rendergenform, such as _Editor and _Blacklist, are the hash targets
        ' a link can name.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "<body class=""options_background"" onhashchange=""ScrollTo();"" onload=""PageLoad();"" style=""-ms-scroll-chaining:none;"">" & vbCrLf & "  <div class=""level0_shell options"">" & vbCrLf & "  " & vbCrLf & "    "))
        form = Me.__BuildControlgenform()
        ' The form becomes index 4. The page ends up with six children: token, literal, head,
        ' literal, form, literal.
        parser.AddParsedSubObject(form)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    " & vbCrLf & "  </div>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        ' The base call runs first, and the control tree is built on top of whatever it sets up.
        MyBase.FrameworkInitialize()
        ' The pointer is set before the tree is built, starting at 0. All render delegates read
        ' their offsets from this shared block.
        Me.SetStringResourcePointer(__stringResource, 0)
        ' The page passes itself as the container, so the six top-level children go straight into
        ' its own Controls.
        Me.__BuildControlTree(Me)
        ' Registered after the tree is built, using the wrapped list that the first constructor
        ' stored in the shared field.
        Me.AddWrappedFileDependencies(__fileDependencies)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' This fixed value identifies the page type to the framework, including in view state
        ' checks.
        Return 703269253
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        ' Only delegates to the base class. The page lifecycle, including the FrameworkInitialize
        ' call that builds this tree, runs inside this call.
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
