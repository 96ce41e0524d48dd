' Builds and renders the advanced mail options page. Its sections cover spam filtering by risk
' level, custom mailbox filters, POP retrieval accounts, SyncML and ActiveSync device lists,
' device detection and an import form. The first constructor loads a string resource and a file
' dependency list into shared fields. FrameworkInitialize then points each instance at that
' resource, builds the control tree and registers the dependencies. Rendering runs through
' delegates that mix static markup from the resource, text looked up through uscToken and the
' child controls, which they address by index, so build order and render indexes must always
' change together.
Namespace ASP
Partial Class mondo_lang_sys_forms_advanced_aspx
    Inherits CylaTia.Clients.WebMail.Advanced
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Raised once the first instance has filled the two shared fields below; later instances skip
    ''' the loading block in New.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' String resource shared by all instances; FrameworkInitialize installs it so every
    ''' WriteUTF8ResourceString call in the render methods can copy its offset and length slice from
    ''' it.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped list of the page file and its five user control files, built once and added to each
    ''' instance in FrameworkInitialize.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' Set per instance, outside the shared block, so every instance reports this path and not
        ' only the first.
        Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/Advanced.aspx"
        ' The flag is set only after both shared fields are assigned, so if reading the resource
        ' or wrapping the list throws, the next instance runs the whole block again.
        If Not __initialized Then
            ' The resource is read once here, and every later instance reads the same object
            ' through the shared field.
            __stringResource = Me.ReadStringResource()
            ' VB array bounds are inclusive, so New String(5) holds six entries, indexes 0 through
            ' 5, matching the six paths written below.
            Dim dependencies As String() = New String(5) {}
            dependencies(0) = "~/Mondo/lang/sys/Forms/Advanced.aspx"
            dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
            dependencies(2) = "~/Mondo/lang/Controls/uscpageborder_start.ascx"
            dependencies(3) = "~/Mondo/lang/Controls/uscpageborder_end.ascx"
            dependencies(4) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
            dependencies(5) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Returning False means the framework does not wire page events to handler methods by name, so
    ''' any event handling must be attached explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Creates the language token control; every localized string on this page goes through
    ''' uscToken.GetText while rendering.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
        Dim __ctrl As New mondo_lang_controls_usclanguagetoken_ascx()
        ' The field is assigned before the control is initialized and named, so it is already set
        ' when __BuildControlTree adds it as child 0 and when the title delegate calls uscToken.
        Me.uscToken = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "uscToken"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the page title, whose content is written by the delegate set here rather than by
    ''' child controls.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlTitle
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTitle()
        __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control2))
        Return __ctrl
    End Function

    Private Sub __Render__control2(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        ' The title is the localized entry for the Advanced key, looked up at render time rather
        ' than when the tree is built.
        __w.Write(uscToken.GetText("[ME_TXT-Advanced]", True))
    End Sub

    ''' <summary>
    ''' Builds the content-type meta tag declaring UTF-8, the same encoding the render methods use
    ''' for their resource blocks.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As System.Web.UI.HtmlControls.HtmlMeta
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlMeta()
        ' The http-equiv attribute is set through IAttributeAccessor, which writes it as a plain
        ' attribute on the tag.
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
        __ctrl.Content = "text/html; charset=utf-8"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Style header user control; like the other user control builders it is stored in its page
    ''' field before initialization, then becomes child 2 of the head.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUscStyleHeader1() As mondo_lang_controls_uscstyleheader_ascx
        Dim __ctrl As New mondo_lang_controls_uscstyleheader_ascx()
        Me.UscStyleHeader1 = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "UscStyleHeader1"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Script include user control, added last to the head so __RenderHead1 renders it as child 3,
    ''' after the style header.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptsInclude() As mondo_lang_controls_scriptsinclude_ascx
        Dim __ctrl As New mondo_lang_controls_scriptsinclude_ascx()
        Me.ScriptsInclude = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "ScriptsInclude"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Assembles the head from four children in a fixed order: title (0), content-type meta (1),
    ''' style header (2) and script include (3).
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHead1() As System.Web.UI.HtmlControls.HtmlHead
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlHead("head")
        Me.Head1 = __ctrl
        __ctrl.ID = "Head1"
        ' The title is added first, so it renders ahead of the meta tag.
        Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlTitle = Me.__BuildControl__control2()
        ' Children go in through IParserAccessor, the same path the page uses for its own
        ' children, so they enter the Controls collection in the order added.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlMeta = Me.__BuildControl__control3()
        __parser.AddParsedSubObject(__ctrl2)
        Dim __ctrl3 As mondo_lang_controls_uscstyleheader_ascx = Me.__BuildControlUscStyleHeader1()
        __parser.AddParsedSubObject(__ctrl3)
        Dim __ctrl4 As mondo_lang_controls_scriptsinclude_ascx = Me.__BuildControlScriptsInclude()
        __parser.AddParsedSubObject(__ctrl4)
        ' With this delegate set, the head's children are written by __RenderHead1 instead of the
        ' default pass over the collection.
        __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__RenderHead1))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes the head's content: the four children by index, then a block of static markup, then
    ''' an optional style block.
    ''' </summary>
    Private Sub __RenderHead1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        ' Indexes 0 to 3 rely on the add order in __BuildControlHead1; inserting or reordering a
        ' child there shifts which control each of these lines renders.
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        ' Copies the resource slice at offset 41956 with length 73151 into the head after the four
        ' children.
        Me.WriteUTF8ResourceString(__w, 41956, 73151, True)
        ' Only when GetProductVersion returns a value below 11 does a style block hide both
        ' DefaultOperator and its label; 10 hides them, 11 leaves them visible. The field itself
        ' is written later in the filter form in both cases.
        If CylaTia.Administration.modConfig.GetProductVersion("") < 11 Then
            __w.Write(vbCrLf & "    <style type=""text/css"">" & vbCrLf & "    #DefaultOperator_label {display:none}" & vbCrLf & "    #DefaultOperator {display:none}" & vbCrLf & "    </style>" & vbCrLf & "    ")
        End If
    End Sub

    ''' <summary>
    ''' Opening frame of the spam filtering section, child 2 of the page.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSpamFilteringFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.SpamFilteringFrameHeader = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "SpamFilteringFrameHeader"
        ' Help is turned on with topic Spam_Rules; besides this header, only the mailbox filter
        ' list and POP account headers set help values.
        __ctrl.HasHelp = True
        __ctrl.HelpTopic = "Spam_Rules"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Closing frame of the spam section, child 3; like every footer builder, it only sets the ID.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSpamFilteringFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.SpamFilteringFrameFooter = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "SpamFilteringFrameFooter"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Opening frame of the mailbox filter list, child 4.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlMailboxFilteringFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.MailboxFilteringFrameHeader = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "MailboxFilteringFrameHeader"
        ' Help topic Filtering is attached to the filter list frame, not to the filter properties
        ' frame built below.
        __ctrl.HasHelp = True
        __ctrl.HelpTopic = "Filtering"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlMailboxFilteringFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.MailboxFilteringFrameFooter = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "MailboxFilteringFrameFooter"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Frame around the filter properties editor, child 6; HasHelp and HelpTopic stay unset here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlMailboxFilteringPropertiesFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.MailboxFilteringPropertiesFrameHeader = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "MailboxFilteringPropertiesFrameHeader"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlMailboxFilteringPropertiesFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.MailboxFilteringPropertiesFrameFooter = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "MailboxFilteringPropertiesFrameFooter"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Opening frame of the POP retrieval account list, child 8.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlPOPRetrievalAccountsFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.POPRetrievalAccountsFrameHeader = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "POPRetrievalAccountsFrameHeader"
        ' Help topic POP_Retrieval applies to the account list; the account properties frame below
        ' sets no help.
        __ctrl.HasHelp = True
        __ctrl.HelpTopic = "POP_Retrieval"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlPOPRetrievalAccountsFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.POPRetrievalAccountsFrameFooter = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "POPRetrievalAccountsFrameFooter"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Frame around the POP account properties form, child 10; the form's div starts hidden in the
    ''' page markup.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlPOPRetrievalPropertiesFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.POPRetrievalPropertiesFrameHeader = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "POPRetrievalPropertiesFrameHeader"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlPOPRetrievalPropertiesFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.POPRetrievalPropertiesFrameFooter = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "POPRetrievalPropertiesFrameFooter"
        Return __ctrl
    End Function

    ''' <summary>
    ''' SyncML device list frame, child 12.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSyncMLDevicesFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.SyncMLDevicesFrameHeader = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "SyncMLDevicesFrameHeader"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSyncMLDevicesFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.SyncMLDevicesFrameFooter = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "SyncMLDevicesFrameFooter"
        Return __ctrl
    End Function

    ''' <summary>
    ''' ActiveSync frame header, child 14; it is always built and added, but __Render__control1
    ''' renders it and its footer only when ShowEASManagement returns True.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlActiveSyncDevicesFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.ActiveSyncDevicesFrameHeader = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "ActiveSyncDevicesFrameHeader"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlActiveSyncDevicesFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.ActiveSyncDevicesFrameFooter = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "ActiveSyncDevicesFrameFooter"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Device detection frame, child 16.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDeviceDetectionFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.DeviceDetectionFrameHeader = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "DeviceDetectionFrameHeader"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDeviceDetectionFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.DeviceDetectionFrameFooter = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "DeviceDetectionFrameFooter"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Import frame, child 18; it is rendered even when AllowImport is False, inside a div then
    ''' hidden by an inline style.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlImportFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_start_ascx()
        Me.ImportFrameHeader = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "ImportFrameHeader"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlImportFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
        Dim __ctrl As New mondo_lang_controls_uscpageborder_end_ascx()
        Me.ImportFrameFooter = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "ImportFrameFooter"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the page's own tree: the language token first, then the head, then a header and a
    ''' footer per section, giving children 0 to 19.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_advanced_aspx)
        ' Event validation is off for this page, so posted values are not checked against what was
        ' rendered; the directory select lists below are written with no options.
        __ctrl.EnableEventValidation = False
        ' Called before any child is created, so culture settings made there are in place for the
        ' whole build.
        Me.InitializeCulture()
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl
        ' The token must stay child 0, because the page render writes it by that index ahead of
        ' the DOCTYPE.
        Dim __ctrl1 As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlHead = Me.__BuildControlHead1()
        __parser.AddParsedSubObject(__ctrl2)
        ' Each section adds its header and then its footer, so headers land on even indexes 2 to
        ' 18 and each footer on the odd index just after it; __Render__control1 depends on this
        ' pairing.
        Dim __ctrl3 As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlSpamFilteringFrameHeader()
        __parser.AddParsedSubObject(__ctrl3)
        Dim __ctrl4 As mondo_lang_controls_uscpageborder_end_ascx = Me.__BuildControlSpamFilteringFrameFooter()
        __parser.AddParsedSubObject(__ctrl4)
        Dim __ctrl5 As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlMailboxFilteringFrameHeader()
        __parser.AddParsedSubObject(__ctrl5)
        Dim __ctrl6 As mondo_lang_controls_uscpageborder_end_ascx = Me.__BuildControlMailboxFilteringFrameFooter()
        __parser.AddParsedSubObject(__ctrl6)
        Dim __ctrl7 As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlMailboxFilteringPropertiesFrameHeader()
        __parser.AddParsedSubObject(__ctrl7)
        Dim __ctrl8 As mondo_lang_controls_uscpageborder_end_ascx = Me.__BuildControlMailboxFilteringPropertiesFrameFooter()
        __parser.AddParsedSubObject(__ctrl8)
        Dim __ctrl9 As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlPOPRetrievalAccountsFrameHeader()
        __parser.AddParsedSubObject(__ctrl9)
        Dim __ctrl10 As mondo_lang_controls_uscpageborder_end_ascx = Me.__BuildControlPOPRetrievalAccountsFrameFooter()
        __parser.AddParsedSubObject(__ctrl10)
        Dim __ctrl11 As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlPOPRetrievalPropertiesFrameHeader()
        __parser.AddParsedSubObject(__ctrl11)
        Dim __ctrl12 As mondo_lang_controls_uscpageborder_end_ascx = Me.__BuildControlPOPRetrievalPropertiesFrameFooter()
        __parser.AddParsedSubObject(__ctrl12)
        Dim __ctrl13 As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlSyncMLDevicesFrameHeader()
        __parser.AddParsedSubObject(__ctrl13)
        Dim __ctrl14 As mondo_lang_controls_uscpageborder_end_ascx = Me.__BuildControlSyncMLDevicesFrameFooter()
        __parser.AddParsedSubObject(__ctrl14)
        Dim __ctrl15 As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlActiveSyncDevicesFrameHeader()
        __parser.AddParsedSubObject(__ctrl15)
        Dim __ctrl16 As mondo_lang_controls_uscpageborder_end_ascx = Me.__BuildControlActiveSyncDevicesFrameFooter()
        __parser.AddParsedSubObject(__ctrl16)
        Dim __ctrl17 As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlDeviceDetectionFrameHeader()
        __parser.AddParsedSubObject(__ctrl17)
        Dim __ctrl18 As mondo_lang_controls_uscpageborder_end_ascx = Me.__BuildControlDeviceDetectionFrameFooter()
        __parser.AddParsedSubObject(__ctrl18)
        Dim __ctrl19 As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlImportFrameHeader()
        __parser.AddParsedSubObject(__ctrl19)
        Dim __ctrl20 As mondo_lang_controls_uscpageborder_end_ascx = Me.__BuildControlImportFrameFooter()
        __parser.AddParsedSubObject(__ctrl20)
        ' Page output comes from __Render__control1, which walks the children by index instead of
        ' the default order.
        __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the whole document, alternating literal markup, resource slices, localized text and
    ''' child controls; each header child opens a section and the matching footer closes it.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        ' The token control renders ahead of the DOCTYPE line, so anything it writes comes before
        ' the document type declaration.
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"" >" & vbCrLf)
        parameterContainer.Controls(1).RenderControl(__w)
        ' Each WriteUTF8ResourceString call copies one fixed slice of the shared resource, and the
        ' slices run back to back: 115107 plus 386 gives 115493, the next offset.
        Me.WriteUTF8ResourceString(__w, 115107, 386, True)
        ' The spam filtering section opens here and closes with child 3 after the three risk
        ' columns.
        parameterContainer.Controls(2).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 115493, 461, True)
        ' Risk levels appear low, moderate, high, and the descriptions and action lists below
        ' follow that same column order.
        __w.Write(uscToken.GetText("[ME_TXT-EnableMailboxSpamFiltering]", True))
        Me.WriteUTF8ResourceString(__w, 115954, 687, True)
        __w.Write(uscToken.GetText("[ME_TXT-LowRiskSpamMessages]", True))
        Me.WriteUTF8ResourceString(__w, 116641, 521, True)
        __w.Write(uscToken.GetText("[ME_TXT-ModerateRiskSpamMessages]", True))
        Me.WriteUTF8ResourceString(__w, 117162, 520, True)
        __w.Write(uscToken.GetText("[ME_TXT-HighRiskSpamMessages]", True))
        ' Some closing tags and spacing are literal strings rather than resource slices; both go
        ' to the same writer in sequence, so moving one changes the markup nesting.
        __w.Write("</h2></td>" & vbCrLf & "                                </tr>" & vbCrLf & "                              </table>" & vbCrLf & "                            </td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          <tr>" & vbCrLf & "                          " & vbTab & "<td>" & vbCrLf & "                              ")
        __w.Write(uscToken.GetText("[ME_TXT-MessagesthathavesomecharacteristicsofSpam]", True))
        __w.Write(".<br /><br />" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "  ")
        __w.Write(uscToken.GetText("[ME_TXT-TypicallytheseareMessagesthatfailatleastoneSpamtest]", True))
        __w.Write("." & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                              ")
        __w.Write(uscToken.GetText("[ME_TXT-MessagesthatarelikelytobeSpam]", True))
        __w.Write(".<br /><br />" & vbCrLf & "                              ")
        __w.Write(uscToken.GetText("[ME_TXT-TypicallythesearemessagesthatsignificantlyfailSpamtests]", True))
        __w.Write("." & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                              ")
        __w.Write(uscToken.GetText("[ME_TXT-MessagesthatareverylikelytobeSpam]", True))
        __w.Write(".<br /><br />" & vbCrLf & "                              ")
        __w.Write(uscToken.GetText("[ME_TXT-TypicallythesearemessagesthatseverelyfailSpamtests]", True))
        __w.Write("." & vbCrLf & "                            </td>" & vbCrLf & "                          </tr>" & vbCrLf & "                          <tr>" & vbCrLf & "                          " & vbTab & "<td class=""spamFilteringStatus"">" & vbCrLf & "                              <h3>")
        __w.Write(uscToken.GetText("[ME_TXT-ActiontoPerform]", True))
        ' The argument passed to SetActionParameterStatus matches the prefix of the related ids
        ' LowActionDirectory, LowActionDirectoryList and LowActionPrefix, so the argument and ids
        ' must stay in step. The empty value, selected by default, stands for no action.
        __w.Write(":</h3>" & vbCrLf & "                              <select id=""LowAction"" onchange=""SetActionParameterStatus('Low');"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option selected value="""">")
        __w.Write(uscToken.GetText("[ME_TXT-NoAction]", True))
        __w.Write("</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""delete"">")
        __w.Write(uscToken.GetText("[ME_TXT-DeletetheMessage]", True))
        __w.Write("</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""move"">")
        __w.Write(uscToken.GetText("[ME_TXT-MoveMessagetoFolder]", True))
        __w.Write("...</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""copy"">")
        __w.Write(uscToken.GetText("[ME_TXT-CopyMessagetoFolder]", True))
        __w.Write("...</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""junk"">")
        __w.Write(uscToken.GetText("[ME_TXT-MoveMessagetoJunkMailFolder]", True))
        __w.Write("</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""prefix-subject"">")
        __w.Write(uscToken.GetText("[ME_TXT-AddPrefixtoSubject]", True))
        ' The directory block holds a select with no options; this method never writes any into
        ' it.
        __w.Write("...</option>" & vbCrLf & "                              </select>" & vbCrLf & "                              <div id=""LowActionDirectory"">" & vbCrLf & "                                  <h3>")
        __w.Write(uscToken.GetText("[ME_TXT-Directory]", True))
        __w.Write(":</h3>" & vbCrLf & "                                  <select id=""LowActionDirectoryList""></select>" & vbCrLf & "                              </div>" & vbCrLf & "                              <div id=""LowActionPrefix"">" & vbCrLf & "                                  <h3>")
        __w.Write(uscToken.GetText("[ME_TXT-Prefix]", True))
        Me.WriteUTF8ResourceString(__w, 117682, 283, True)
        __w.Write(uscToken.GetText("[ME_TXT-ActiontoPerform]", True))
        ' Medium repeats the Low list with the same option values; only the id prefix and the
        ' SetActionParameterStatus argument change.
        __w.Write(":</h3>" & vbCrLf & "                              <select id=""MediumAction"" onchange=""SetActionParameterStatus('Medium');"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option selected value="""">")
        __w.Write(uscToken.GetText("[ME_TXT-NoAction]", True))
        __w.Write("</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""delete"">")
        __w.Write(uscToken.GetText("[ME_TXT-DeletetheMessage]", True))
        __w.Write("</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""move"">")
        __w.Write(uscToken.GetText("[ME_TXT-MoveMessagetoFolder]", True))
        __w.Write("...</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""copy"">")
        __w.Write(uscToken.GetText("[ME_TXT-CopyMessagetoFolder]", True))
        __w.Write("...</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""junk"">")
        __w.Write(uscToken.GetText("[ME_TXT-MoveMessagetoJunkMailFolder]", True))
        __w.Write("</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""prefix-subject"">")
        __w.Write(uscToken.GetText("[ME_TXT-AddPrefixtoSubject]", True))
        __w.Write("...</option>" & vbCrLf & "                              </select>" & vbCrLf & "                              <div id=""MediumActionDirectory"">" & vbCrLf & "                                  <h3>")
        __w.Write(uscToken.GetText("[ME_TXT-Directory]", True))
        __w.Write(":</h3>" & vbCrLf & "                                  <select id=""MediumActionDirectoryList""></select>" & vbCrLf & "                              </div>" & vbCrLf & "                              <div id=""MediumActionPrefix"">" & vbCrLf & "                                  <h3>")
        __w.Write(uscToken.GetText("[ME_TXT-Prefix]", True))
        Me.WriteUTF8ResourceString(__w, 117965, 286, True)
        __w.Write(uscToken.GetText("[ME_TXT-ActiontoPerform]", True))
        ' High follows the same pattern, so a change to the option set has to be made in all three
        ' lists.
        __w.Write(":</h3>" & vbCrLf & "                              <select id=""HighAction"" onchange=""SetActionParameterStatus('High');"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option selected value="""">")
        __w.Write(uscToken.GetText("[ME_TXT-NoAction]", True))
        __w.Write("</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""delete"">")
        __w.Write(uscToken.GetText("[ME_TXT-DeletetheMessage]", True))
        __w.Write("</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""move"">")
        __w.Write(uscToken.GetText("[ME_TXT-MoveMessagetoFolder]", True))
        __w.Write("...</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""copy"">")
        __w.Write(uscToken.GetText("[ME_TXT-CopyMessagetoFolder]", True))
        __w.Write("...</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""junk"">")
        __w.Write(uscToken.GetText("[ME_TXT-MoveMessagetoJunkMailFolder]", True))
        __w.Write("</option>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <option value=""prefix-subject"">")
        __w.Write(uscToken.GetText("[ME_TXT-AddPrefixtoSubject]", True))
        __w.Write("...</option>" & vbCrLf & "                              </select>" & vbCrLf & "                              <div id=""HighActionDirectory"">" & vbCrLf & "                                  <h3>")
        __w.Write(uscToken.GetText("[ME_TXT-Directory]", True))
        __w.Write(":</h3>" & vbCrLf & "                                  <select id=""HighActionDirectoryList""></select>" & vbCrLf & "                              </div>" & vbCrLf & "                              <div id=""HighActionPrefix"">" & vbCrLf & "                                  <h3>")
        __w.Write(uscToken.GetText("[ME_TXT-Prefix]", True))
        Me.WriteUTF8ResourceString(__w, 118251, 331, True)
        ' Closes the spam frame with child 3 before the mailbox filter list opens with child 4.
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                <!-- Mailbox Filtering -->" & vbCrLf & "                <a id=""_MailboxFiltering""></a>" & vbCrLf & "                <div id=""MailboxFilteringList"">" & vbCrLf & "                ")
        ' The mailbox filter list opens with child 4 and closes with child 5 after the New Filter
        ' text.
        parameterContainer.Controls(4).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 118582, 591, True)
        __w.Write(uscToken.GetText("[ME_TXT-EnableCustomMailboxFiltering]", True))
        Me.WriteUTF8ResourceString(__w, 119173, 359, True)
        __w.Write(uscToken.GetText("[ME_TXT-MessageFilteringAllowsYouTo...]", True))
        Me.WriteUTF8ResourceString(__w, 119532, 1063, True)
        __w.Write(uscToken.GetText("[ME_TXT-NewFilter]", True))
        Me.WriteUTF8ResourceString(__w, 120595, 295, True)
        parameterContainer.Controls(5).RenderControl(__w)
        ' The properties editor div starts with display: none, so it is hidden when the page first
        ' renders.
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "              " & vbCrLf & "                <!-- Mailbox Filtering: Properties -->" & vbCrLf & "                <a id=""_MailboxFilteringProperties""></a>" & vbCrLf & "                <div id=""MailboxFilteringPropertiesDiv"" style=""display: none;"">" & vbCrLf & "                ")
        parameterContainer.Controls(6).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 120890, 526, True)
        __w.Write(uscToken.GetText("[ME_TXT-MessageFilteringAllowsYouTo...]", True))
        Me.WriteUTF8ResourceString(__w, 121416, 550, True)
        __w.Write(uscToken.GetText("[ME_TXT-FilterDescription]", True))
        Me.WriteUTF8ResourceString(__w, 121966, 924, True)
        __w.Write(uscToken.GetText("[ME_TXT-FilteringCriteria]", True))
        __w.Write("</div></td>" & vbCrLf & "                                            <td class=""dataTable_form_head""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-CriteriaData]", True))
        Me.WriteUTF8ResourceString(__w, 122890, 392, True)
        ' The criteria rows share one pattern, a localized label between two resource slices, for
        ' From, To, Cc, To or Cc, attachments, subject and message content.
        __w.Write(uscToken.GetText("[ME_TXT-MessageFrom]", True))
        Me.WriteUTF8ResourceString(__w, 123282, 508, True)
        __w.Write(uscToken.GetText("[ME_TXT-MessageTo]", True))
        Me.WriteUTF8ResourceString(__w, 123790, 507, True)
        __w.Write(uscToken.GetText("[ME_TXT-MessageCc]", True))
        Me.WriteUTF8ResourceString(__w, 124297, 515, True)
        __w.Write(uscToken.GetText("[ME_TXT-MessageToOrCc]", True))
        Me.WriteUTF8ResourceString(__w, 124812, 528, True)
        __w.Write(uscToken.GetText("[ME_TXT-Attachments]", True))
        Me.WriteUTF8ResourceString(__w, 125340, 541, True)
        __w.Write(uscToken.GetText("[ME_TXT-MessageSubjectContains]", True))
        Me.WriteUTF8ResourceString(__w, 125881, 532, True)
        __w.Write(uscToken.GetText("[ME_TXT-MessageContains]", True))
        Me.WriteUTF8ResourceString(__w, 126413, 712, True)
        ' This is the DefaultOperator label that the style block from __RenderHead1 hides when the
        ' product version is below 11.
        __w.Write(uscToken.GetText("[ME_TXT-DefaultOperator]", True))
        __w.Write("</label></div></td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            <div class=""options_form_description"">" & vbCrLf & "                                            ")
        __w.Write(uscToken.GetText("[ME_TXT-YouCanUseAsterixesAsWildCards...]", True))
        Me.WriteUTF8ResourceString(__w, 127125, 490, True)
        __w.Write(uscToken.GetText("[ME_TXT-WhenTheAboveConditionsAreMet...]", True))
        Me.WriteUTF8ResourceString(__w, 127615, 407, True)
        __w.Write(uscToken.GetText("[ME_TXT-FilterAction]", True))
        Me.WriteUTF8ResourceString(__w, 128022, 282, True)
        __w.Write(uscToken.GetText("[ME_TXT-NoAction]", True))
        __w.Write("</option>" & vbCrLf & "                                            <option value=""delete"">")
        __w.Write(uscToken.GetText("[ME_TXT-DeletetheMessage]", True))
        __w.Write("</option>" & vbCrLf & "                                            <option value=""move"">")
        __w.Write(uscToken.GetText("[ME_TXT-MoveMessagetoFolder]", True))
        __w.Write("...</option>" & vbCrLf & "                                            <option value=""copy"">")
        __w.Write(uscToken.GetText("[ME_TXT-CopyMessagetoFolder]", True))
        __w.Write("...</option>" & vbCrLf & "                                            <option value=""junk"">")
        __w.Write(uscToken.GetText("[ME_TXT-MoveMessagetoJunkMailFolder]", True))
        ' After the shared choices, this list adds quarantine, forward_to_address and add_header,
        ' and names its prefix option add_subject_prefix where the spam lists use prefix-subject.
        __w.Write("</option>" & vbCrLf & "                                            <option value=""quarantine"">")
        __w.Write(uscToken.GetText("[ME_TXT-MoveMessageToQuarantineFolder]", True))
        __w.Write("</option>" & vbCrLf & "                                            <option value=""forward_to_address"">")
        __w.Write(uscToken.GetText("[ME_TXT-ForwardToAddress]", True))
        __w.Write("</option>" & vbCrLf & "                                            <option value=""add_header"">")
        __w.Write(uscToken.GetText("[ME_TXT-AddMessageHeader]", True))
        __w.Write("</option>" & vbCrLf & "                                            <option value=""add_subject_prefix"">")
        __w.Write(uscToken.GetText("[ME_TXT-AddPrefixtoSubject]", True))
        Me.WriteUTF8ResourceString(__w, 128304, 672, True)
        ' Actions that need a parameter each get a labeled field from here on: directory, forward
        ' address, header item and value, and subject prefix.
        __w.Write(uscToken.GetText("[ME_TXT-Directory]", True))
        Me.WriteUTF8ResourceString(__w, 128976, 364, True)
        __w.Write(uscToken.GetText("[ME_TXT-ForwardToAddress]", True))
        Me.WriteUTF8ResourceString(__w, 129340, 387, True)
        __w.Write(uscToken.GetText("[ME_TXT-HeaderItem]", True))
        Me.WriteUTF8ResourceString(__w, 129727, 385, True)
        __w.Write(uscToken.GetText("[ME_TXT-HeaderValue]", True))
        Me.WriteUTF8ResourceString(__w, 130112, 388, True)
        __w.Write(uscToken.GetText("[ME_TXT-AddPrefixtoSubject]", True))
        Me.WriteUTF8ResourceString(__w, 130500, 629, True)
        __w.Write(uscToken.GetText("[ME_TXT-Cancel]", True))
        Me.WriteUTF8ResourceString(__w, 131129, 356, True)
        __w.Write(uscToken.GetText("[ME_TXT-Save]", True))
        Me.WriteUTF8ResourceString(__w, 131485, 413, True)
        ' Closes the filter properties frame with child 7.
        parameterContainer.Controls(7).RenderControl(__w)
        ' The POP retrieval account list is framed by children 8 and 9.
        __w.Write(vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                <!-- POP Retrieval: Accounts -->" & vbCrLf & "                <a id=""_POPRetrieval""></a>" & vbCrLf & "                <div id=""POPRetrievalList"">" & vbCrLf & "                ")
        parameterContainer.Controls(8).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 131898, 486, True)
        __w.Write(uscToken.GetText("[ME_TXT-POPRetrievalCaption]", True))
        Me.WriteUTF8ResourceString(__w, 132384, 1059, True)
        ' The add account text sits between the account list markup and the closing frame, child
        ' 9.
        __w.Write(uscToken.GetText("[ME_TXT-AddAccount]", True))
        Me.WriteUTF8ResourceString(__w, 133443, 328, True)
        parameterContainer.Controls(9).RenderControl(__w)
        ' The account properties form is framed by children 10 and 11 and starts hidden through
        ' display: none.
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "              " & vbCrLf & "                <!-- POP Retrieval - Properties -->" & vbCrLf & "                <a id=""_POPRetrievalProperties""></a>" & vbCrLf & "                <div id=""POPRetrievalPropertiesDiv"" style=""display: none;"">" & vbCrLf & "                ")
        parameterContainer.Controls(10).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 133771, 457, True)
        __w.Write(uscToken.GetText("[ME_TXT-MailServer]", True))
        Me.WriteUTF8ResourceString(__w, 134228, 284, True)
        __w.Write(uscToken.GetText("[ME_TXT-Port]", True))
        Me.WriteUTF8ResourceString(__w, 134512, 285, True)
        __w.Write(uscToken.GetText("[ME_TXT-Username]", True))
        Me.WriteUTF8ResourceString(__w, 134797, 294, True)
        __w.Write(uscToken.GetText("[ME_TXT-Password]", True))
        Me.WriteUTF8ResourceString(__w, 135091, 568, True)
        __w.Write(uscToken.GetText("[ME_TXT-APOPAuthentication]", True))
        Me.WriteUTF8ResourceString(__w, 135659, 282, True)
        __w.Write(uscToken.GetText("[ME_TXT-Downloadnewmessagesonly(leavingmessagesonremoteserver)]", True))
        Me.WriteUTF8ResourceString(__w, 135941, 286, True)
        __w.Write(uscToken.GetText("[ME_TXT-AccountEnabled]", True))
        Me.WriteUTF8ResourceString(__w, 136227, 404, True)
        __w.Write(uscToken.GetText("[ME_TXT-Cancel]", True))
        Me.WriteUTF8ResourceString(__w, 136631, 324, True)
        __w.Write(uscToken.GetText("[ME_TXT-OK]", True))
        Me.WriteUTF8ResourceString(__w, 136955, 271, True)
        parameterContainer.Controls(11).RenderControl(__w)
        ' The SyncML device section, children 12 and 13, is rendered on every request.
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "              " & vbCrLf & "                <!-- SyncML Devices -->" & vbCrLf & "                <a id=""_SyncMLDevices""></a>" & vbCrLf & "                <div id=""SyncMLDevicesSection"">" & vbCrLf & "                ")
        parameterContainer.Controls(12).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 137226, 332, True)
        __w.Write(uscToken.GetText("[ME_TXT-DeviceListCaption]", True))
        Me.WriteUTF8ResourceString(__w, 137558, 683, True)
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                ")
        ' When ShowEASManagement returns False, children 14 and 15 stay in the tree but write
        ' nothing, and the section's anchor and div are left out as well.
        If ShowEASManagement() Then
            __w.Write(vbCrLf & "                <!-- EAS Devices -->" & vbCrLf & "                <a id=""_ActiveSyncDevices""></a>" & vbCrLf & "                <div id=""ActiveSyncDevicesSection"">" & vbCrLf & "                ")
            parameterContainer.Controls(14).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 138241, 332, True)
            ' Both device sections use the same caption text key.
            __w.Write(uscToken.GetText("[ME_TXT-DeviceListCaption]", True))
            Me.WriteUTF8ResourceString(__w, 138573, 689, True)
            parameterContainer.Controls(15).RenderControl(__w)
            __w.Write(vbCrLf & "                </div>" & vbCrLf & "                ")
        End If
        ' Device detection follows whatever ShowEASManagement returned, framed by children 16 and
        ' 17.
        __w.Write("              " & vbCrLf & "                <!-- Device Detection -->" & vbCrLf & "                <a id=""_DeviceDetection""></a>" & vbCrLf & "                <div id=""DeviceDetectionSection"">" & vbCrLf & "                ")
        parameterContainer.Controls(16).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 139262, 418, True)
        __w.Write(uscToken.GetText("[ME_TXT-UseDesktopWebMail]", True))
        __w.Write("</label></td>" & vbCrLf & "                        </tr>" & vbCrLf & "                      </table>" & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        parameterContainer.Controls(17).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>              " & vbCrLf & "                <!-- Import -->" & vbCrLf & "                <div id=""ImportSection"" ")
        ' When AllowImport returns False the tag becomes <div id="ImportSection"
        ' style="display:none">; when True it carries no style. The whole import form is written
        ' in both cases.
        __w.Write(IIf(AllowImport(), "", " style=""display:none"""))
        __w.Write(">" & vbCrLf & "                <a id=""_Import""></a>" & vbCrLf & "                ")
        parameterContainer.Controls(18).RenderControl(__w)
        __w.Write(vbCrLf & "                  " & vbTab & "<div class=""optionsPanel_body_shell"">" & vbCrLf & "                        <div id=""dvMigrationCaption"">")
        __w.Write(uscToken.GetText("[ME_TXT-MigrationCaption]", True))
        Me.WriteUTF8ResourceString(__w, 139680, 267, True)
        __w.Write(uscToken.GetText("[ME_TXT-Remove]", True))
        Me.WriteUTF8ResourceString(__w, 139947, 409, True)
        __w.Write(uscToken.GetText("[ME_TXT-Username]", True))
        __w.Write(":</div></td>" & vbCrLf & "                            <td><input id=""txtUserName"" class=""textfield"" type=""text"" value=""")
        __w.Write(Me.Session("AUTH_USERNAME"))
        __w.Write("@")
        __w.Write(Me.Session("AUTH_ACCOUNT"))
        __w.Write("""/></td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr>" & vbCrLf & "                            <td class=""options_form_table_label""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-Password]", True))
        Me.WriteUTF8ResourceString(__w, 140356, 275, True)
        __w.Write(uscToken.GetText("[ME_TXT-Contacts]", True))
        ' Each import choice (contacts, calendar, messages) has a checkbox, and its detail rows
        ' start hidden with display:none.
        __w.Write("</label></b></td></tr></table></td></tr>" & vbCrLf & "                        <tr id=""trCardDAV"" style=""display:none"">" & vbCrLf & "                            <td class=""options_form_table_label"" style=""padding-left: 20px;""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-CardDAVURL]", True))
        __w.Write(":</div></td>" & vbCrLf & "                            <td><input id=""txtCardDAVURL"" class=""textfield"" type=""text"" value=""")
        ' defaultCardDAVURL, defaultCalDAVURL, defaultIMAPServer and defaultIMAPPort are written
        ' as given into the value attributes of their inputs.
        __w.Write(defaultCardDAVURL)
        __w.Write("""/></td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr><td><table><tr><td><input id=""chkCalDAV"" type=""checkbox""/></td><td><b><label for=""chkCalDAV"">")
        __w.Write(uscToken.GetText("[ME_TXT-Calendar]", True))
        __w.Write("</label></b></td></tr></table></td></tr>" & vbCrLf & "                        <tr id=""trCalDAV"" style=""display:none"">" & vbCrLf & "                            <td class=""options_form_table_label"" style=""padding-left: 20px;""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-CalDAVURL]", True))
        __w.Write(":</div></td>" & vbCrLf & "                            <td><input id=""txtCalDAVURL"" type=""text"" class=""textfield"" value=""")
        __w.Write(defaultCalDAVURL)
        __w.Write("""/></td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr><td><table><tr><td><input id=""chkIMAP"" type=""checkbox""/></td><td><b><label for=""chkIMAP"">")
        __w.Write(uscToken.GetText("[ME_TXT-Messages]", True))
        __w.Write("</label></b></td></tr></table></td></tr>" & vbCrLf & "                        <tr id=""trIMAPServer"" style=""display:none""><td class=""options_form_table_label"" style=""padding-left: 20px;""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-Server]", True))
        __w.Write(":</div></td><td><input id=""txtServerAddress"" type=""text"" class=""textfield"" value=""")
        __w.Write(defaultIMAPServer)
        __w.Write("""/></td></tr>" & vbCrLf & "                        <tr id=""trIMAPPort"" style=""display:none""><td class=""options_form_table_label"" style=""padding-left: 20px;""><div class=""options_form_label"">")
        __w.Write(uscToken.GetText("[ME_TXT-Port]", True))
        __w.Write(":</div></td><td><input id=""txtPort"" type=""text"" style=""width:300px"" value=""")
        __w.Write(defaultIMAPPort)
        __w.Write("""/></td></tr>" & vbCrLf & "                        <tr id=""trIMAPSSL""  style=""display:none""><td class=""options_form_table_label"" style=""padding-left: 20px;""><div class=""options_form_label""><label for=""chkUseSSL"">")
        __w.Write(uscToken.GetText("[ME_TXT-UseSSL]", True))
        __w.Write(":</label></div></td><td><input id=""chkUseSSL"" type=""checkbox"" style=""width:300px"" ")
        ' The SSL box starts checked unless defaultIMAPSSL is Nothing, empty or "0"; "1" or "true"
        ' both add checked="checked". IIf evaluates both branches, but both are constants here.
        __w.Write(IIf(String.IsNullOrEmpty(defaultIMAPSSL) OrElse defaultIMAPSSL = "0", "", "checked=""checked"""))
        ' The Import button is a plain input of type button that calls doImport, so clicking it
        ' does not post the form by itself.
        __w.Write("/></td></tr>" & vbCrLf & "                        <tr><td class=""options_form_table_label"" colspan=""2"" align=""right""><br /><input id=""btnImportCardDAV"" type=""button"" value='")
        __w.Write(uscToken.GetText("[ME_TXT-Import]", True))
        __w.Write("' style=""float:right;height:22px;width:100px;margin-left:2px;cursor:pointer;"" onclick=""doImport();"" /></td></tr>" & vbCrLf & "                        </table>                        " & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
        ' Closes the import frame with child 19, the last child of the page.
        parameterContainer.Controls(19).RenderControl(__w)
        ' Closes the html element opened after the DOCTYPE, ending the document.
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "            </div> <!-- options_shell_inner -->" & vbCrLf & "        </div> <!-- options_shell_js -->" & vbCrLf & "    </div><!-- level0_shell -->" & vbCrLf & "</body>" & vbCrLf & "</html>")
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' Must come before __BuildControlTree and any render, since every WriteUTF8ResourceString
        ' call reads from the resource installed here, counted from offset 0.
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        ' Adds the six file paths wrapped in the first constructor to this instance's
        ' dependencies.
        Me.AddWrappedFileDependencies(__fileDependencies)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1271164796
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
