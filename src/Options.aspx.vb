' Renders an options menu page. The constructor caches the string resource and a four-entry
' dependency list in shared fields, FrameworkInitialize builds a tree of three user controls, and
' __Render__control1 writes the whole page. The menu is a list of items whose onclick calls
' GoToOptionsSection with a page name and an anchor, and every label comes from uscToken.GetText.
' Two branches change the list: bIdentitiesEnabled picks either identity and signature items or a
' single email signature item, and AllowImport adds an import item. Static markup between labels
' is read from contiguous slices of the cached resource.
Imports CylaTia.Clients.WebMail.Mondo
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CylaTia.Administration
Imports CylaTia.Clients.WebMail
Imports System.Web

Namespace ASP
Partial Public Class mondo_lang_sys_forms_options_aspx
    Inherits Mondo.OptionsPages
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' False until the first instance finishes the setup block in the constructor; after that, new
    ''' instances skip the block.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Shared string resource that every WriteUTF8ResourceString call in __Render__control1 slices
    ''' by offset and length.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Dependency list built once from the four paths below and added to each instance in
    ''' FrameworkInitialize.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/Options.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' dependencies(3) declares four elements, indexes 0 to 3: the page itself and the
            ' three user controls it builds, with no page border controls on this page.
            Dim dependencies(3) As String
            dependencies(0) = "~/Mondo/lang/sys/Forms/Options.aspx"
            dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
            dependencies(2) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
            dependencies(3) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Assigns uscToken before anything renders; every label in __Render__control1 goes through
    ''' uscToken.GetText, so the field must be set by the time the render delegate runs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
        Dim tokenControl As mondo_lang_controls_usclanguagetoken_ascx = New mondo_lang_controls_usclanguagetoken_ascx()
        Me.uscToken = tokenControl
        tokenControl.InitializeAsUserControl(Me.Page)
        tokenControl.ID = "uscToken"
        Return tokenControl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlUscStyleHeader1() As mondo_lang_controls_uscstyleheader_ascx
        Dim headerControl As mondo_lang_controls_uscstyleheader_ascx = New mondo_lang_controls_uscstyleheader_ascx()
        Me.UscStyleHeader1 = headerControl
        headerControl.InitializeAsUserControl(Me.Page)
        headerControl.ID = "UscStyleHeader1"
        Return headerControl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlScriptsInclude() As mondo_lang_controls_scriptsinclude_ascx
        Dim scriptsControl As mondo_lang_controls_scriptsinclude_ascx = New mondo_lang_controls_scriptsinclude_ascx()
        Me.ScriptsInclude = scriptsControl
        scriptsControl.InitializeAsUserControl(Me.Page)
        scriptsControl.ID = "ScriptsInclude"
        Return scriptsControl
    End Function

    ''' <summary>
    ''' Adds only three children, token, style header and scripts include, with no form, so
    ''' __Render__control1 reads Controls(0) to Controls(2) and writes the rest of the page itself.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_options_aspx)
        __ctrl.EnableEventValidation = False
        Me.InitializeCulture()
        Dim tokenControl As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
        Dim headerControl As mondo_lang_controls_uscstyleheader_ascx
        Dim scriptsControl As mondo_lang_controls_scriptsinclude_ascx
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(tokenControl)
        headerControl = Me.__BuildControlUscStyleHeader1()
        parser.AddParsedSubObject(headerControl)
        scriptsControl = Me.__BuildControlScriptsInclude()
        parser.AddParsedSubObject(scriptsControl)
        ' Replaces default child rendering with __Render__control1, so the three children appear
        ' only where it calls RenderControl.
        __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Walks the menu from top to bottom: each localized label is followed by a literal or a
    ''' resource slice that closes its item and opens the next one. The slices form one chain, for
    ''' example 380183 plus 12282 gives 392465, the next offset. Literal writes in between take
    ''' nothing from the resource, so 392738 plus 260 still leads to 392998 after the
    ''' RegionalSettings label.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml""  ")
        ' GetThemeStyle output lands inside the opening html tag after the xmlns attribute, so it
        ' is written as attribute text before the closing angle bracket.
        __w.Write(Me.GetThemeStyle())
        __w.Write(">" & vbCrLf & "<head>" & vbCrLf & "<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"" />" & vbCrLf)
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(" " & vbCrLf)
        parameterContainer.Controls(2).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 380183, 12282, True)
        __w.Write(uscToken.GetText("[ME_TXT-General]", True))
        Me.WriteUTF8ResourceString(__w, 392465, 273, True)
        __w.Write(uscToken.GetText("[ME_TXT-AccountSettings]", True))
        Me.WriteUTF8ResourceString(__w, 392738, 260, True)
        __w.Write(uscToken.GetText("[ME_TXT-PasswordRecovery]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                            " & vbTab & "    <li onclick=""GoToOptionsSection('General.aspx#RegionalSettings');"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
        __w.Write(uscToken.GetText("[ME_TXT-RegionalSettings]", True))
        Me.WriteUTF8ResourceString(__w, 392998, 256, True)
        __w.Write(uscToken.GetText("[ME_TXT-ContactDetails]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                            " & vbTab & "    <li onclick=""GoToOptionsSection('General.aspx#Personalise');"" id=""PersonaliseSection"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
        __w.Write(uscToken.GetText("[ME_TXT-Personalise]", True))
        Me.WriteUTF8ResourceString(__w, 393254, 292, True)
        __w.Write(uscToken.GetText("[ME_TXT-Services]", True))
        Me.WriteUTF8ResourceString(__w, 393546, 486, True)
        __w.Write(uscToken.GetText("[ME_TXT-Login]", True))
        Me.WriteUTF8ResourceString(__w, 394032, 311, True)
        ' The [ME_TXT-Login] label is written a second time here, after a slice that runs from
        ' 394032 for 311, ending at 394343.
        __w.Write(uscToken.GetText("[ME_TXT-Login]", True))
        Me.WriteUTF8ResourceString(__w, 394343, 475, True)
        __w.Write(uscToken.GetText("[ME_TXT-Mail]", True))
        Me.WriteUTF8ResourceString(__w, 394818, 303, True)
        __w.Write(uscToken.GetText("[ME_TXT-Compose]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                            " & vbTab & "    <li onclick=""GoToOptionsSection('Mail.aspx#AutoResponse');"" id=""AutoResponseSection"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
        __w.Write(uscToken.GetText("[ME_TXT-AutoResponse]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                            " & vbTab & "    <li onclick=""GoToOptionsSection('Mail.aspx#Redirection');"" id=""RedirectionSection"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
        __w.Write(uscToken.GetText("[ME_TXT-Redirection]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                                        ")
        ' With identities enabled the menu gets two items, Identities and Signatures, pointing at
        ' Mail.aspx anchors; otherwise it gets one EmailSignature item. Both branches end with the
        ' same closing li and indentation, so the slice that follows fits either case.
        If bIdentitiesEnabled Then
            __w.Write(vbCrLf & "                        " & vbTab & "        <li onclick=""GoToOptionsSection('Mail.aspx#Identities');"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
            __w.Write(uscToken.GetText("[ME_TXT-Identities]", True))
            __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                                    <li onclick=""GoToOptionsSection('Mail.aspx#Signatures');"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
            __w.Write(uscToken.GetText("[ME_TXT-Signatures]", True))
            __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                                        ")
        Else
            __w.Write(vbCrLf & "                            " & vbTab & "    <li onclick=""GoToOptionsSection('Mail.aspx#EmailSignature');"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
            __w.Write(uscToken.GetText("[ME_TXT-EmailSignature]", True))
            __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                                        ")
        End If
        ' The chain resumes at 395121, which is 394818 plus 303; the branch above wrote only
        ' literals and took nothing from the resource.
        Me.WriteUTF8ResourceString(__w, 395121, 445, True)
        __w.Write(uscToken.GetText("[ME_TXT-Spam]", True))
        Me.WriteUTF8ResourceString(__w, 395566, 313, True)
        __w.Write(uscToken.GetText("[ME_TXT-SpamRules]", True))
        Me.WriteUTF8ResourceString(__w, 395879, 261, True)
        __w.Write(uscToken.GetText("[ME_TXT-MailboxFiltering]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & vbCrLf & "                            " & vbTab & "    <li onclick=""GoToOptionsSection('Mail.aspx#Whitelist');"" id=""WhitelistSection"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
        __w.Write(uscToken.GetText("[ME_TXT-Whitelist]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                            " & vbTab & "    <li onclick=""GoToOptionsSection('Mail.aspx#Blacklist');"" id=""BlacklistSection"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
        __w.Write(uscToken.GetText("[ME_TXT-Blacklist]", True))
        ' This slice runs from 396140 to 396647 and carries the menu into its next group, which
        ' begins with the Calendar label.
        Me.WriteUTF8ResourceString(__w, 396140, 507, True)
        __w.Write(uscToken.GetText("[ME_TXT-Calendar]", True))
        Me.WriteUTF8ResourceString(__w, 396647, 331, True)
        __w.Write(uscToken.GetText("[ME_TXT-CalendarPublishing]", True))
        Me.WriteUTF8ResourceString(__w, 396978, 497, True)
        __w.Write(uscToken.GetText("[ME_TXT-Shared]", True))
        Me.WriteUTF8ResourceString(__w, 397475, 295, True)
        __w.Write(uscToken.GetText("[ME_TXT-SharedResources]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                                    <li onclick=""GoToOptionsSection('Shared.aspx#ConnectToShare');"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
        __w.Write(uscToken.GetText("[ME_TXT-ConnectToShare]", True))
        Me.WriteUTF8ResourceString(__w, 397770, 496, True)
        __w.Write(uscToken.GetText("[ME_TXT-Advanced]", True))
        Me.WriteUTF8ResourceString(__w, 398266, 319, True)
        __w.Write(uscToken.GetText("[ME_TXT-POPRetrieval]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf & "                            " & vbTab & "    <li onclick=""GoToOptionsSection('Advanced.aspx#SyncMLDevices');"" id=""SyncMLDevicesSection"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
        __w.Write(uscToken.GetText("[ME_TXT-SyncMLDevices]", True))
        Me.WriteUTF8ResourceString(__w, 398585, 263, True)
        __w.Write(uscToken.GetText("[ME_TXT-EASDevices]", True))
        Me.WriteUTF8ResourceString(__w, 398848, 259, True)
        __w.Write(uscToken.GetText("[ME_TXT-DeviceDetection]", True))
        __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf)
        ' The Import item appears only when AllowImport returns True. It writes literals only, so
        ' the next slice starts at 399107, which is 398848 plus 259, with or without the item.
        If AllowImport() Then
            __w.Write(vbCrLf & vbCrLf & "                            " & vbTab & "    <li onclick=""GoToOptionsSection('Advanced.aspx#Import');"" id=""Li1"">" & vbCrLf & "                                        <span class=""optionsList_icon_arrow"">")
            __w.Write(uscToken.GetText("[ME_TXT-Import]", True))
            __w.Write("</span>" & vbCrLf & "                                    </li>" & vbCrLf)
        End If
        ' The slice of length 1326 sits between the last menu item and the Save label; 399107 plus
        ' 1326 gives 400433, the offset of the slice before Cancel.
        Me.WriteUTF8ResourceString(__w, 399107, 1326, True)
        __w.Write(uscToken.GetText("[ME_TXT-Save]", True))
        Me.WriteUTF8ResourceString(__w, 400433, 301, True)
        __w.Write(uscToken.GetText("[ME_TXT-Cancel]", True))
        ' The footer markup includes a SuccessfulSaveFeedback span hidden with display:none, whose
        ' text is the localized success message written next.
        __w.Write("</div></div>" & vbCrLf & "                             <div class=""bttn_right""></div>" & vbCrLf & "                         </div>" & vbCrLf & "                         <span id=""SuccessfulSaveFeedback"" class=""options_feedback_success"" style=""display:none;"">")
        __w.Write(uscToken.GetText("[ME_TXT-Detailsupdatedsuccessfully.]", True))
        ' Closes the footer, the body shell table, the outer shells, body and html. Because this
        ' page has no form control, this write ends the document.
        __w.Write("</span>" & vbCrLf & "                    </div><!-- options_footer -->" & vbCrLf & "                </td>" & vbCrLf & "              </tr>" & vbCrLf & "            </table><!-- body_shell_table -->" & vbCrLf & "        </div> " & vbCrLf & "    </div><!-- level0_shell -->" & vbCrLf & " " & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf & vbCrLf)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1751522084
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class

End Namespace
