Namespace ASP
    Public Class mondo_lang_sys_forms_calendar_aspx
        Inherits Global.CylaTia.Clients.WebMail.Calendar
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/Calendar.aspx"
            If (__initialized = False) Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(5) As String
                dependencies(0) = "~/Mondo/lang/sys/Forms/Calendar.aspx"
                dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
                dependencies(2) = "~/Mondo/lang/Controls/uscpageborder_start.ascx"
                dependencies(3) = "~/Mondo/lang/Controls/uscpageborder_end.ascx"
                dependencies(4) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
                dependencies(5) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
            Get
                Return CType(Me.Context.Profile, System.Web.Profile.DefaultProfile)
            End Get
        End Property

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected ReadOnly Property ApplicationInstance() As global_asax
            Get
                Return CType(Me.Context.ApplicationInstance, global_asax)
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
            Dim tokenControl As mondo_lang_controls_usclanguagetoken_ascx = New mondo_lang_controls_usclanguagetoken_ascx()
            Me.uscToken = tokenControl
            tokenControl.InitializeAsUserControl(Me.Page)
            tokenControl.ID = "uscToken"
            Return tokenControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control3() As System.Web.UI.HtmlControls.HtmlTitle
            Dim title As System.Web.UI.HtmlControls.HtmlTitle = New System.Web.UI.HtmlControls.HtmlTitle()
            title.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control3))
            Return title
        End Function

        Private Sub __Render__control3(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            __w.Write(uscToken.GetText("[ME_TXT-Calendar]", True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control4() As System.Web.UI.HtmlControls.HtmlMeta
            Dim meta As System.Web.UI.HtmlControls.HtmlMeta = New System.Web.UI.HtmlControls.HtmlMeta()
            CType(meta, System.Web.UI.IAttributeAccessor).SetAttribute("charset", "utf-8")
            Return meta
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlUscStyleHeader1() As mondo_lang_controls_uscstyleheader_ascx
            Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx = New mondo_lang_controls_uscstyleheader_ascx()
            Me.UscStyleHeader1 = styleHeader
            styleHeader.InitializeAsUserControl(Me.Page)
            styleHeader.ID = "UscStyleHeader1"
            Return styleHeader
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlScriptsInclude() As mondo_lang_controls_scriptsinclude_ascx
            Dim scripts As mondo_lang_controls_scriptsinclude_ascx = New mondo_lang_controls_scriptsinclude_ascx()
            Me.ScriptsInclude = scripts
            scripts.InitializeAsUserControl(Me.Page)
            scripts.ID = "ScriptsInclude"
            Return scripts
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlHead
            Dim head As System.Web.UI.HtmlControls.HtmlHead = New System.Web.UI.HtmlControls.HtmlHead("head")
            Dim title As System.Web.UI.HtmlControls.HtmlTitle = Me.__BuildControl__control3()
            Dim meta As System.Web.UI.HtmlControls.HtmlMeta
            Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
            Dim scripts As mondo_lang_controls_scriptsinclude_ascx
            Dim parser As System.Web.UI.IParserAccessor = head
            parser.AddParsedSubObject(title)
            meta = Me.__BuildControl__control4()
            parser.AddParsedSubObject(meta)
            styleHeader = Me.__BuildControlUscStyleHeader1()
            parser.AddParsedSubObject(styleHeader)
            scripts = Me.__BuildControlScriptsInclude()
            parser.AddParsedSubObject(scripts)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(140631, 12450, True))
            Return head
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCalendarSettingsFrameHeader() As mondo_lang_controls_uscpageborder_start_ascx
            Dim border As mondo_lang_controls_uscpageborder_start_ascx = New mondo_lang_controls_uscpageborder_start_ascx()
            Me.CalendarSettingsFrameHeader = border
            border.InitializeAsUserControl(Me.Page)
            border.ID = "CalendarSettingsFrameHeader"
            border.HasHelp = True
            border.HelpTopic = "Settings"
            Return border
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldlStartWorkDay() As System.Web.UI.WebControls.DropDownList
            Dim list As System.Web.UI.WebControls.DropDownList = New System.Web.UI.WebControls.DropDownList()
            Me.dlStartWorkDay = list
            list.ApplyStyleSheetSkin(Me)
            list.ID = "dlStartWorkDay"
            CType(list, System.Web.UI.IAttributeAccessor).SetAttribute("name", "StartWorkDay")
            Return list
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldlEndWorkDay() As System.Web.UI.WebControls.DropDownList
            Dim list As System.Web.UI.WebControls.DropDownList = New System.Web.UI.WebControls.DropDownList()
            Me.dlEndWorkDay = list
            list.ApplyStyleSheetSkin(Me)
            list.ID = "dlEndWorkDay"
            CType(list, System.Web.UI.IAttributeAccessor).SetAttribute("name", "EndWorkDay")
            Return list
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldlCalendarView() As System.Web.UI.WebControls.DropDownList
            Dim list As System.Web.UI.WebControls.DropDownList = New System.Web.UI.WebControls.DropDownList()
            Me.dlCalendarView = list
            list.ApplyStyleSheetSkin(Me)
            list.ID = "dlCalendarView"
            CType(list, System.Web.UI.IAttributeAccessor).SetAttribute("name", "CalendarView")
            Return list
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCalendarSettingsFrameFooter() As mondo_lang_controls_uscpageborder_end_ascx
            Dim border As mondo_lang_controls_uscpageborder_end_ascx = New mondo_lang_controls_uscpageborder_end_ascx()
            Me.CalendarSettingsFrameFooter = border
            border.InitializeAsUserControl(Me.Page)
            border.ID = "CalendarSettingsFrameFooter"
            Return border
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPageBorder_Start1() As mondo_lang_controls_uscpageborder_start_ascx
            Dim border As mondo_lang_controls_uscpageborder_start_ascx = New mondo_lang_controls_uscpageborder_start_ascx()
            Me.PageBorder_Start1 = border
            border.InitializeAsUserControl(Me.Page)
            border.ID = "PageBorder_Start1"
            border.Width = "420px"
            border.HasHelp = True
            border.HelpTopic = "Published_Calendars"
            Return border
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluscPageBorder_End1() As mondo_lang_controls_uscpageborder_end_ascx
            Dim border As mondo_lang_controls_uscpageborder_end_ascx = New mondo_lang_controls_uscpageborder_end_ascx()
            Me.uscPageBorder_End1 = border
            border.InitializeAsUserControl(Me.Page)
            border.ID = "uscPageBorder_End1"
            Return border
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlUscPageBorder_Start1() As mondo_lang_controls_uscpageborder_start_ascx
            Dim border As mondo_lang_controls_uscpageborder_start_ascx = New mondo_lang_controls_uscpageborder_start_ascx()
            Me.UscPageBorder_Start1 = border
            border.InitializeAsUserControl(Me.Page)
            border.ID = "UscPageBorder_Start1"
            border.Width = "420px"
            border.HasHelp = True
            border.HelpTopic = "Published_Calendars"
            Return border
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControluscPageBorder_End2() As mondo_lang_controls_uscpageborder_end_ascx
            Dim border As mondo_lang_controls_uscpageborder_end_ascx = New mondo_lang_controls_uscpageborder_end_ascx()
            Me.uscPageBorder_End2 = border
            border.InitializeAsUserControl(Me.Page)
            border.ID = "uscPageBorder_End2"
            Return border
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlgeneralform() As System.Web.UI.HtmlControls.HtmlForm
            Dim form As System.Web.UI.HtmlControls.HtmlForm = New System.Web.UI.HtmlControls.HtmlForm()
            Me.generalform = form
            form.ID = "generalform"
            Dim settingsHeader As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlCalendarSettingsFrameHeader()
            Dim startWorkDay, endWorkDay, calendarView As System.Web.UI.WebControls.DropDownList
            Dim settingsFooter As mondo_lang_controls_uscpageborder_end_ascx
            Dim publishingStart As mondo_lang_controls_uscpageborder_start_ascx
            Dim publishingEnd As mondo_lang_controls_uscpageborder_end_ascx
            Dim permissionsStart As mondo_lang_controls_uscpageborder_start_ascx
            Dim permissionsEnd As mondo_lang_controls_uscpageborder_end_ascx
            Dim parser As System.Web.UI.IParserAccessor = form
            parser.AddParsedSubObject(settingsHeader)
            startWorkDay = Me.__BuildControldlStartWorkDay()
            parser.AddParsedSubObject(startWorkDay)
            endWorkDay = Me.__BuildControldlEndWorkDay()
            parser.AddParsedSubObject(endWorkDay)
            calendarView = Me.__BuildControldlCalendarView()
            parser.AddParsedSubObject(calendarView)
            settingsFooter = Me.__BuildControlCalendarSettingsFrameFooter()
            parser.AddParsedSubObject(settingsFooter)
            publishingStart = Me.__BuildControlPageBorder_Start1()
            parser.AddParsedSubObject(publishingStart)
            publishingEnd = Me.__BuildControluscPageBorder_End1()
            parser.AddParsedSubObject(publishingEnd)
            permissionsStart = Me.__BuildControlUscPageBorder_Start1()
            parser.AddParsedSubObject(permissionsStart)
            permissionsEnd = Me.__BuildControluscPageBorder_End2()
            parser.AddParsedSubObject(permissionsEnd)
            form.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Rendergeneralform))
            Return form
        End Function

        Private Sub __Rendergeneralform(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            __w.Write("  " & vbCrLf & "    <div id=""options_shell_js"">" & vbCrLf & "        <div class=""options_shell_inner"">" & vbCrLf & "        " & vbCrLf & vbCrLf & "            ")
            If AllowCalendarOptionEditing() Then
                __w.Write(vbCrLf & "            <!-- Calendar Settings -->" & vbCrLf & "                <a id=""_RegionalSettings""></a>" & vbCrLf & "                ")
                parameterContainer.Controls(0).RenderControl(__w)
                Me.WriteUTF8ResourceString(__w, 153081, 299, True)
                __w.Write(uscToken.GetText("[ME_TXT-StartWorkDay]", True))
                __w.Write(":</div></td>" & vbCrLf & "                                <td>")
                parameterContainer.Controls(1).RenderControl(__w)
                __w.Write("</td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td class=""options_form_table_label""><div class=""options_form_label"">")
                __w.Write(uscToken.GetText("[ME_TXT-EndWorkDay]", True))
                __w.Write(":</div></td>" & vbCrLf & "                                <td>")
                parameterContainer.Controls(2).RenderControl(__w)
                __w.Write("</td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td class=""options_form_table_label""><div class=""options_form_label"">")
                __w.Write(uscToken.GetText("[ME_TXT-DefaultView]", True))
                __w.Write(":</div></td>" & vbCrLf & "                                <td>")
                parameterContainer.Controls(3).RenderControl(__w)
                Me.WriteUTF8ResourceString(__w, 153380, 481, True)
                __w.Write(uscToken.GetText("[ME_TXT-WorkDaysOnly]", True))
                __w.Write("</label></td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div><!-- optionsPanel_body_shell -->" & vbCrLf & "                ")
                parameterContainer.Controls(4).RenderControl(__w)
                __w.Write(vbCrLf & "            ")
            End If
            __w.Write(vbCrLf & vbCrLf & "            <!-- Shared Resources: Directories -->" & vbCrLf & "            <a id=""_CalendarPublishing""></a>" & vbCrLf & "            ")
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 153861, 311, True)
            __w.Write(uscToken.GetText("[ME_TXT-ShareCalendarsCaption]", True))
            Me.WriteUTF8ResourceString(__w, 154172, 972, True)
            __w.Write(uscToken.GetText("[ME_TXT-SharedCalendars]", True))
            Me.WriteUTF8ResourceString(__w, 155144, 1486, True)
            parameterContainer.Controls(6).RenderControl(__w)
            __w.Write(vbCrLf & "            " & vbCrLf & "            <div id=""CalendarPermissionsSection"">" & vbCrLf & "                <!-- Calendar Publishing -->" & vbCrLf & "                ")
            parameterContainer.Controls(7).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 156630, 335, True)
            __w.Write(uscToken.GetText("[ME_TXT-PublishedResourceAccessCaption]", True))
            Me.WriteUTF8ResourceString(__w, 156965, 599, True)
            __w.Write(uscToken.GetText("[ME_TXT-AccessLevelLabel]", True))
            __w.Write(":</div></td>" & vbCrLf & "                                    <td style=""*width:70%;"">" & vbCrLf & "                                        <select id=""PublishedAccessMode"" class=""select"">" & vbCrLf & "                                            <option value=""1"">")
            __w.Write(uscToken.GetText("[ME_TXT-ReadOnlyAccess]", True))
            __w.Write("</option>" & vbCrLf & "                                            <option value=""2"">")
            __w.Write(uscToken.GetText("[ME_TXT-FullAccess]", True))
            __w.Write("</option>" & vbCrLf & "                                            <option value=""3"">")
            __w.Write(uscToken.GetText("[ME_TXT-NoAccessToOthers]", True))
            Me.WriteUTF8ResourceString(__w, 157564, 411, True)
            __w.Write(uscToken.GetText("[ME_TXT-Update]", True))
            Me.WriteUTF8ResourceString(__w, 157975, 444, True)
            parameterContainer.Controls(8).RenderControl(__w)
            __w.Write(vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    ")
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_calendar_aspx)
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            Dim tokenControl As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
            Dim head As System.Web.UI.HtmlControls.HtmlHead
            Dim form As System.Web.UI.HtmlControls.HtmlForm
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(tokenControl)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"" >" & vbCrLf))
            head = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "<body onload=""PageLoad();"" onhashchange=""ScrollTo();"" class=""options_background"" style=""-ms-scroll-chaining:none;"">" & vbCrLf & "  <div class=""level0_shell options"">" & vbCrLf & "    "))
            form = Me.__BuildControlgeneralform()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "  </div> <!-- level0_shell -->" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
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
            Return -766668294
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
