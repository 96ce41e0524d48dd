' Builds the change-password page on the Login base class from a language token, a head, and a
' form named passform. The head holds a localized title, a style header and a scripts include, and
' emits a script that embeds lAccessTokenBindingStatus twice. The form always renders a login
' section with a feedback label, then adds a two-factor section when
' AllowTwoFactorAuthentication() is true and a Facebook section when ShowFacebookLogin() is true.
' Every render delegate locates its children by position in the order the build methods added
' them, so build order and render indexes must change together. Static resource and dependency
' data are loaded by the first instance and shared afterwards.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class mondo_lang_sys_forms_changepassword_aspx
        Inherits Global.CylaTia.Clients.WebMail.Login
        Implements Global.System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Becomes True after the first constructor loads the shared string resource and dependency
        ''' list; later instances reuse both.
        ''' </summary>
        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/ChangePassword.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' Upper bound 5 gives six paths: the page plus the five user-control files it
                ' embeds, so editing any of them invalidates the page.
                Dim dependencies(5) As String
                dependencies(0) = "~/Mondo/lang/sys/Forms/ChangePassword.aspx"
                dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
                dependencies(2) = "~/Mondo/lang/Controls/uscpageborder_start.ascx"
                dependencies(3) = "~/Mondo/lang/Controls/uscpageborder_end.ascx"
                dependencies(4) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
                dependencies(5) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        '''<summary>
        '''Profile property.
        '''</summary>
        '''<remarks>
        '''Auto-generated property.
        '''</remarks>
        Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
            Get
                Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
            End Get
        End Property

        ''' <summary>
        ''' Disables name-based event wiring, so page event handlers must be attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        '''<summary>
        '''ApplicationInstance property.
        '''</summary>
        '''<remarks>
        '''Auto-generated property.
        '''</remarks>
        Protected ReadOnly Property ApplicationInstance() As global_asax
            Get
                ' CType throws InvalidCastException if the running application object is not a
                ' global_asax.
                Return CType(Me.Context.ApplicationInstance, global_asax)
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
            Dim ctrl As mondo_lang_controls_usclanguagetoken_ascx = New mondo_lang_controls_usclanguagetoken_ascx()
            ' Stores the instance in the page's uscToken field, which the title, form and Facebook
            ' render code later use to fetch localized text.
            Me.uscToken = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "uscToken"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim title As HtmlTitle = New HtmlTitle()
            ' The title has no literal content; its text is produced at render time by
            ' __Render__control3.
            title.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control3))
            Return title
        End Function

        Private Sub __Render__control3(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Looks up the localized text for the login token, so the browser title follows the
            ' language uscToken resolves.
            __w.Write(uscToken.GetText("[ME_TXT-Login]", True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUscStyleHeader1() As mondo_lang_controls_uscstyleheader_ascx
            Dim ctrl As mondo_lang_controls_uscstyleheader_ascx = New mondo_lang_controls_uscstyleheader_ascx()
            Me.UscStyleHeader1 = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "UscStyleHeader1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptsInclude() As mondo_lang_controls_scriptsinclude_ascx
            Dim ctrl As mondo_lang_controls_scriptsinclude_ascx = New mondo_lang_controls_scriptsinclude_ascx()
            Me.ScriptsInclude = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "ScriptsInclude"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            ' The head is created with the tag name "head"; its children are the title (index 0),
            ' style header (1) and scripts include (2), matching __Render__control2.
            Dim head As HtmlHead = New HtmlHead("head")
            Dim title As HtmlTitle = Me.__BuildControl__control3()
            Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
            Dim scripts As mondo_lang_controls_scriptsinclude_ascx
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            styleHeader = Me.__BuildControlUscStyleHeader1()
            parser.AddParsedSubObject(styleHeader)
            scripts = Me.__BuildControlScriptsInclude()
            parser.AddParsedSubObject(scripts)
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return head
        End Function

        ''' <summary>
        ''' Renders the three head children by index, then writes a script that calls ShowPageLoad
        ''' on the top window and declares lAccessTokenBindingStatus. The variable's value is
        ''' written raw between stored resource chunks, so it must already be valid JavaScript.
        ''' </summary>
        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "    " & vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "        getTopAppWindow().ShowPageLoad();" & vbCrLf & "        var lAccessTokenBindingStatus = ")
            __w.Write(lAccessTokenBindingStatus)
            ' Resource chunks follow one another: 371247 + 2495 = 373742, which is where the next
            ' chunk starts, and 373742 + 951 = 374693 starts the first two-factor chunk.
            Me.WriteUTF8ResourceString(__w, 371247, 2495, True)
            ' The same value is written a second time between the two resource chunks.
            __w.Write(lAccessTokenBindingStatus)
            Me.WriteUTF8ResourceString(__w, 373742, 951, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlLoginFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
            Dim ctrl As mondo_lang_controls_uscpageborder_start_ascx = New mondo_lang_controls_uscpageborder_start_ascx()
            Me.LoginFrameHeader = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "LoginFrameHeader"
            ' All three section headers set HasHelp with the topic "Login", so each section links
            ' to the same help topic.
            ctrl.HasHelp = True
            ctrl.HelpTopic = "Login"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLoginFeedback() As Label
            Dim feedback As Label = New Label()
            Me.LoginFeedBack = feedback
            ' Applies the page theme's skin for Label before the CSS class is set, so the explicit
            ' class below takes precedence over any skinned value.
            feedback.ApplyStyleSheetSkin(Me)
            feedback.ID = "LoginFeedback"
            feedback.CssClass = "options_feedback"
            Return feedback
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLoginFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
            Dim ctrl As mondo_lang_controls_uscpageborder_end_ascx = New mondo_lang_controls_uscpageborder_end_ascx()
            Me.LoginFrameFooter = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "LoginFrameFooter"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTwoFactorFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
            Dim ctrl As mondo_lang_controls_uscpageborder_start_ascx = New mondo_lang_controls_uscpageborder_start_ascx()
            Me.TwoFactorFrameHeader = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "TwoFactorFrameHeader"
            ctrl.HasHelp = True
            ctrl.HelpTopic = "Login"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTwoFactorFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
            Dim ctrl As mondo_lang_controls_uscpageborder_end_ascx = New mondo_lang_controls_uscpageborder_end_ascx()
            Me.TwoFactorFrameFooter = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "TwoFactorFrameFooter"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlFacebookFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
            Dim ctrl As mondo_lang_controls_uscpageborder_start_ascx = New mondo_lang_controls_uscpageborder_start_ascx()
            Me.FacebookFrameHeader = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "FacebookFrameHeader"
            ctrl.HasHelp = True
            ctrl.HelpTopic = "Login"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlFacebookFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
            Dim ctrl As mondo_lang_controls_uscpageborder_end_ascx = New mondo_lang_controls_uscpageborder_end_ascx()
            Me.FacebookFrameFooter = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "FacebookFrameFooter"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlpassform() As HtmlForm
            Dim form As HtmlForm = New HtmlForm()
            ' Assigning the field before children are added lets the page's passform member refer
            ' to this form.
            Me.passform = form
            form.ID = "passform"
            ' Children end up at fixed indexes: login header 0, feedback 1, login footer 2,
            ' two-factor header 3 and footer 4, Facebook header 5 and footer 6. __Renderpassform
            ' depends on these positions.
            Dim loginHeader As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlLoginFrameHeader()
            Dim feedback As Label
            Dim loginFooter As mondo_lang_controls_uscpageborder_end_ascx
            Dim twoFactorHeader As mondo_lang_controls_uscpageborder_start_ascx
            Dim twoFactorFooter As mondo_lang_controls_uscpageborder_end_ascx
            Dim facebookHeader As mondo_lang_controls_uscpageborder_start_ascx
            Dim facebookFooter As mondo_lang_controls_uscpageborder_end_ascx
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(loginHeader)
            feedback = Me.__BuildControlLoginFeedback()
            parser.AddParsedSubObject(feedback)
            loginFooter = Me.__BuildControlLoginFrameFooter()
            parser.AddParsedSubObject(loginFooter)
            twoFactorHeader = Me.__BuildControlTwoFactorFrameHeader()
            parser.AddParsedSubObject(twoFactorHeader)
            twoFactorFooter = Me.__BuildControlTwoFactorFrameFooter()
            parser.AddParsedSubObject(twoFactorFooter)
            facebookHeader = Me.__BuildControlFacebookFrameHeader()
            parser.AddParsedSubObject(facebookHeader)
            facebookFooter = Me.__BuildControlFacebookFrameFooter()
            parser.AddParsedSubObject(facebookFooter)
            ' Control creation does not depend on the feature checks; all seven children are built
            ' even when a section is later skipped during rendering.
            form.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Renderpassform))
            Return form
        End Function

        Private Sub __Renderpassform(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Emits the form's validation field before any section markup.
            Me.WriteFormValidationField()
            ' The login section is written unconditionally, wrapping header, feedback label, an
            ' empty ChangePassword div and footer.
            __w.Write(vbCrLf & "            <!-- Login -->" & vbCrLf & "            <a id=""_Login""></a>" & vbCrLf & "            <div id=""LoginSection"">" & vbCrLf & "                ")
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "                <div class=""optionsPanel_body_shell"">" & vbCrLf & "                    <!-- Feedback -->" & vbCrLf & "                    ")
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "                    <div id=""ChangePassword"">" & vbCrLf & "                    </div>" & vbCrLf & "                </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "            </div> <!-- LoginSection -->" & vbCrLf & "            <!-- Two Factor Stuff -->" & vbCrLf & "            ")
            ' Evaluated at render time, so the two-factor block appears only when the base class
            ' allows it for this request; otherwise controls 3 and 4 exist but produce no output.
            If AllowTwoFactorAuthentication() Then
                parameterContainer.Controls(3).RenderControl(__w)
                Me.WriteUTF8ResourceString(__w, 374693, 274, True)
                ' Each of the four two-factor settings is rendered from Params; the row labels
                ' Type, Address and QR Code are fixed English text, unlike the localized tokens
                ' elsewhere.
                __w.Write(Me.RenderSetting("mailboxTwoFactorModel", Params, False))
                __w.Write("</td></tr>" & vbCrLf & "                    <tr><td class=""options_form_table_label""><div class=""options_form_label"">Type:</div></td><td>")
                __w.Write(Me.RenderSetting("mailboxTwoFactorAddressType", Params, False))
                __w.Write("</td></tr>" & vbCrLf & "                    <tr><td class=""options_form_table_label""><div class=""options_form_label"">Address:</div></td><td>")
                __w.Write(Me.RenderSetting("mailboxTwoFactorAddress", Params, False))
                __w.Write("</td></tr>" & vbCrLf & "                    <tr><td class=""options_form_table_label""><div class=""options_form_label"">QR Code:</div></td><td>")
                __w.Write(Me.RenderSetting("mailboxTwoFactorQRCode", Params, False))
                __w.Write("</td></tr>                    " & vbCrLf & "                    </table>" & vbCrLf & "                </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
                parameterContainer.Controls(4).RenderControl(__w)
                __w.Write(vbCrLf & "            ")
            End If
            __w.Write(vbCrLf & "            <!-- End Two Factor Stuff -->" & vbCrLf & "            <!-- Facebook Stuff -->" & vbCrLf & "            ")
            ' Same check as in __Render__control1; when it is true the page also emits the
            ' Facebook script block, and here the Facebook section with status, remove and connect
            ' rows is written.
            If ShowFacebookLogin() Then
                parameterContainer.Controls(5).RenderControl(__w)
                Me.WriteUTF8ResourceString(__w, 374967, 284, True)
                __w.Write(uscToken.GetText("[ME_TXT-Status]", True))
                Me.WriteUTF8ResourceString(__w, 375251, 273, True)
                __w.Write(uscToken.GetText("[ME_TXT-Remove]", True))
                __w.Write("</button></td></tr>" & vbCrLf & "                    <tr id=""trConnect"" class=""options_form_table_label""><td class=""options_form_table_label""><div>")
                ' The Connect token text is written twice, once as the row label and once as the
                ' login button caption.
                __w.Write(uscToken.GetText("[ME_TXT-Connect]", True))
                __w.Write(":</div>" & vbCrLf & "                    </td><td>" & vbCrLf & "                    <div style=""margin-left:10px"">" & vbCrLf & "                    <fb:login-button size=""large"" onlogin=""doFBLogin(event)"">")
                __w.Write(uscToken.GetText("[ME_TXT-Connect]", True))
                __w.Write("</fb:login-button>" & vbCrLf & "                    </div>" & vbCrLf & "                    </td></tr>" & vbCrLf & "                    </table>" & vbCrLf & vbCrLf & "                    " & vbCrLf & "                </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
                ' Closes the Facebook section with the footer at index 6; skipped together with
                ' index 5 when the check is false.
                parameterContainer.Controls(6).RenderControl(__w)
                __w.Write(vbCrLf & "            ")
            End If
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_changepassword_aspx)
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            ' The language token is built first, so it is at index 0 and the uscToken field is set
            ' before the head and form are built.
            Dim languageToken As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(languageToken)
            head = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            form = Me.__BuildControlpassform()
            parser.AddParsedSubObject(form)
            ' Page-level children are token 0, head 1 and form 2, matching the indexes in
            ' __Render__control1.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' The token control renders before the DOCTYPE, so any output it produces precedes the
            ' document declaration.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"" >" & vbCrLf)
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "<body class=""options_background"" onhashchange=""ScrollTo();"" onload=""PageLoad();"" style=""-ms-scroll-chaining:none;"">" & vbCrLf)
            ' Writes the Facebook library markup for the account resolved from the request's
            ' SERVER_NAME host.
            __w.Write(Global.CylaTia.WebRequest.GetFacebookLibrary(Global.CylaTia.StoreUtilities.GetAccountFromHostName(Me.Request.ServerVariables("SERVER_NAME")), ""))
            __w.Write(vbCrLf)
            If ShowFacebookLogin() Then
                Me.WriteUTF8ResourceString(__w, 375524, 1329, True)
                ' The app id is inserted between two stored resource chunks, 375524 + 1329 =
                ' 376853 being where the second chunk begins.
                __w.Write(GetFaceBookAppId())
                Me.WriteUTF8ResourceString(__w, 376853, 3330, True)
            End If
            __w.Write(vbCrLf & vbCrLf & "  <div class=""level0_shell options"">    " & vbCrLf & "    <div id=""options_shell_js"">" & vbCrLf & "        <div class=""options_shell_inner"">" & vbCrLf & "            ")
            ' The form renders inside the options shell divs opened just above.
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "        </div> <!-- options_shell_inner -->         " & vbCrLf & "    </div> <!-- options_shell_js -->  " & vbCrLf & "  </div> <!-- level0_shell options -->" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Has to come before __BuildControlTree, since every WriteUTF8ResourceString call
            ' reads through this pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Fixed value identifying this page type.
            Return -667500163
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
