' Builds and renders the activity-log page as a control tree: a language-token control, a head
' section, and a form that holds a day drop-down and an event repeater. FrameworkInitialize points
' the page at the shared string resource and then calls __BuildControlTree, which creates each
' child through its own __BuildControl method. Render delegates then write byte ranges from that
' resource, localized text from uscToken, and child controls by fixed index. The first constructor
' call fills the shared resource and dependency fields, and every later instance reuses them. Each
' repeater row's cell text comes from the Event value of its data item during data binding.
Namespace ASP

    ''' <summary>
    ''' Page behaviour comes from the Activity base class. Implementing IRequiresSessionState gives
    ''' requests a session, which __Render__control2 passes to UseSummaryToolBar.
    ''' </summary>
    Public Class mondo_lang_sys_forms_activity_aspx
        Inherits CylaTia.Clients.WebMail.Mondo.Activity
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Set only after the constructor has filled __stringResource and __fileDependencies. Later
        ''' instances skip ReadStringResource and the dependency wrapping and reuse the shared
        ''' values.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' FrameworkInitialize hands this to each instance through SetStringResourcePointer. Every
        ''' WriteUTF8ResourceString call in the render methods reads an offset and length from it.
        ''' </summary>
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/Activity.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' The array bound 5 gives six slots, indexes 0 to 5, one per file below. Adding a
                ' dependency means raising the bound as well.
                Dim dependencies(5) As String
                dependencies(0) = "~/Mondo/lang/sys/Forms/Activity.aspx"
                dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
                dependencies(2) = "~/Mondo/lang/Controls/uscpageborder_start.ascx"
                dependencies(3) = "~/Mondo/lang/Controls/uscpageborder_end.ascx"
                dependencies(4) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
                dependencies(5) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
                ' The wrapped list is attached to every instance in FrameworkInitialize through
                ' AddWrappedFileDependencies.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Exposes the request's profile as DefaultProfile; the cast assumes Context.Profile is of
        ''' that type.
        ''' </summary>
        Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
            Get
                Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
            End Get
        End Property

        ''' <summary>
        ''' Returning False means page event handlers are not bound by method name, so any handler
        ''' must be attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Casts the running application object to global_asax; the cast fails if the application
        ''' instance is of another type.
        ''' </summary>
        Protected ReadOnly Property ApplicationInstance() As global_asax
            Get
                Return CType(Context.ApplicationInstance, global_asax)
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
            Dim tokenControl As New mondo_lang_controls_usclanguagetoken_ascx()
            Me.uscToken = tokenControl
            tokenControl.InitializeAsUserControl(Me.Page)
            tokenControl.ID = "uscToken"
            Return tokenControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As System.Web.UI.HtmlControls.HtmlTitle
            Dim titleControl As New System.Web.UI.HtmlControls.HtmlTitle()
            ' The title's text is written by __Render__control3 rather than by child controls, so
            ' it is looked up again on every render.
            titleControl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control3))
            Return titleControl
        End Function

        Private Sub __Render__control3(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            __w.Write(uscToken.GetText("[ME_TXT-ActivityViewer]", True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As System.Web.UI.HtmlControls.HtmlMeta
            ' Tells search engines not to index this page or follow its links.
            Dim metaControl As New System.Web.UI.HtmlControls.HtmlMeta()
            metaControl.Name = "ROBOTS"
            metaControl.Content = "NOINDEX,NOFOLLOW"
            Return metaControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As System.Web.UI.HtmlControls.HtmlMeta
            Dim metaControl As New System.Web.UI.HtmlControls.HtmlMeta()
            ' Set through IAttributeAccessor, so http-equiv is written as a plain attribute with
            ' the content value below.
            CType(metaControl, System.Web.UI.IAttributeAccessor).SetAttribute("http-equiv", "content-type")
            metaControl.Content = "text/html;charset=UTF-8"
            Return metaControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUscStyleHeader1() As mondo_lang_controls_uscstyleheader_ascx
            Dim styleHeader As New mondo_lang_controls_uscstyleheader_ascx()
            Me.UscStyleHeader1 = styleHeader
            styleHeader.InitializeAsUserControl(Me.Page)
            styleHeader.ID = "UscStyleHeader1"
            Return styleHeader
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptsInclude() As mondo_lang_controls_scriptsinclude_ascx
            Dim scriptsControl As New mondo_lang_controls_scriptsinclude_ascx()
            Me.ScriptsInclude = scriptsControl
            scriptsControl.InitializeAsUserControl(Me.Page)
            scriptsControl.ID = "ScriptsInclude"
            Return scriptsControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlHead
            Dim headControl As New System.Web.UI.HtmlControls.HtmlHead("head")
            Dim titleControl As System.Web.UI.HtmlControls.HtmlTitle = Me.__BuildControl__control3()
            Dim robotsMeta, contentTypeMeta As System.Web.UI.HtmlControls.HtmlMeta
            Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
            Dim scriptsControl As mondo_lang_controls_scriptsinclude_ascx
            Dim parser As System.Web.UI.IParserAccessor = headControl
            parser.AddParsedSubObject(titleControl)
            robotsMeta = Me.__BuildControl__control4()
            parser.AddParsedSubObject(robotsMeta)
            contentTypeMeta = Me.__BuildControl__control5()
            parser.AddParsedSubObject(contentTypeMeta)
            styleHeader = Me.__BuildControlUscStyleHeader1()
            parser.AddParsedSubObject(styleHeader)
            scriptsControl = Me.__BuildControlScriptsInclude()
            parser.AddParsedSubObject(scriptsControl)
            headControl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control2))
            Return headControl
        End Function

        Private Sub __Render__control2(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            ' With a render delegate set, the head's children are written only by these explicit
            ' calls, followed by resource text.
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            ' The three resource ranges are contiguous: 34645+940=35585 and 35585+285=35870, the
            ' start of the next two calls. When UseSummaryToolBar is false, only the middle 285
            ' bytes are left out.
            Me.WriteUTF8ResourceString(__w, 34645, 940, True)
            If CylaTia.Web.Utilities.UseSummaryToolBar(Me.Request, Me.Session) Then
                Me.WriteUTF8ResourceString(__w, 35585, 285, True)
            End If
            Me.WriteUTF8ResourceString(__w, 35870, 897, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControloptEventsDay() As System.Web.UI.WebControls.DropDownList
            Dim dropDown As New System.Web.UI.WebControls.DropDownList()
            Me.optEventsDay = dropDown
            ' The skin is applied before the attributes below, so the class and style values set
            ' here are the ones written out.
            dropDown.ApplyStyleSheetSkin(Me)
            CType(dropDown, System.Web.UI.IAttributeAccessor).SetAttribute("class", "select")
            CType(dropDown, System.Web.UI.IAttributeAccessor).SetAttribute("onchange", "document.getElementById('pageform').submit();")
            dropDown.ID = "optEventsDay"
            CType(dropDown, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:auto;")
            Return dropDown
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    <table width=""100%"" class=""ActivityData"">" & vbCrLf & "                                                       " & vbCrLf & "                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As System.Web.UI.DataBoundLiteralControl
            ' Two static strings and one data-bound string render in the order static 0, bound 0,
            ' static 1. For example, Event "Login" produces the row markup followed by
            ' <td>Login</td></tr>.
            Dim literal As New System.Web.UI.DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                    <tr>" & vbCrLf & "                                                        <td>")
            literal.SetStaticString(1, "</td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                ")
            ' The bound string is filled only when DataBinding fires, so the cell stays empty
            ' until the repeater is data-bound.
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control8
            Return literal
        End Function

        Public Sub __DataBind__control8(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim item As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            ' The cast holds because this literal exists only inside lstEvents item templates,
            ' whose binding container is a RepeaterItem. Placed elsewhere, the cast would throw.
            item = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Reads the Event member of the row's data item and converts it with the current
            ' culture; a null value converts to an empty string.
            target.SetDataBoundString(0, System.Convert.ToString(System.Web.UI.DataBinder.Eval(item.DataItem, "Event"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As System.Web.UI.Control)
            Dim literal As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control8()
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As System.Web.UI.DataBoundLiteralControl
            ' Builds the same markup as __BuildControl__control8, so alternating rows render
            ' identically to ordinary rows unless this builder is changed.
            Dim literal As New System.Web.UI.DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                    <tr>" & vbCrLf & "                                                        <td>")
            literal.SetStaticString(1, "</td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control10
            Return literal
        End Function

        Public Sub __DataBind__control10(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim item As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            ' Same RepeaterItem requirement as __DataBind__control8: this literal lives only in
            ' the alternating-item template of lstEvents.
            item = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(System.Web.UI.DataBinder.Eval(item.DataItem, "Event"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As System.Web.UI.Control)
            Dim literal As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control10()
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    </table>" & vbCrLf & "                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllstEvents() As System.Web.UI.WebControls.Repeater
            Dim repeaterControl As New System.Web.UI.WebControls.Repeater()
            Me.lstEvents = repeaterControl
            repeaterControl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
            repeaterControl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control7))
            repeaterControl.AlternatingItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
            repeaterControl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            repeaterControl.ID = "lstEvents"
            Return repeaterControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlpageform() As System.Web.UI.HtmlControls.HtmlForm
            Dim formControl As New System.Web.UI.HtmlControls.HtmlForm()
            Me.pageform = formControl
            formControl.ID = "pageform"
            Dim dropDown As System.Web.UI.WebControls.DropDownList = Me.__BuildControloptEventsDay()
            Dim repeaterControl As System.Web.UI.WebControls.Repeater
            Dim parser As System.Web.UI.IParserAccessor = formControl
            parser.AddParsedSubObject(dropDown)
            repeaterControl = Me.__BuildControllstEvents()
            parser.AddParsedSubObject(repeaterControl)
            formControl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Renderpageform))
            Return formControl
        End Function

        Private Sub __Renderpageform(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            ' The resource ranges follow one another without gaps: 36767+4401=41168 and
            ' 41168+450=41618. The localized label and the drop-down are written between the first
            ' two ranges.
            Me.WriteUTF8ResourceString(__w, 36767, 4401, True)
            __w.Write(uscToken.GetText("[ME_TXT-Displaylogsfrom]", True))
            __w.Write(":</div>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""left"">" & vbCrLf & "                                        ")
            parameterContainer.Controls(0).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 41168, 450, True)
            parameterContainer.Controls(1).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 41618, 338, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_activity_aspx)
            __ctrl.EnableEventValidation = False
            ' The culture is set before any control is built, so text chosen during building uses
            ' the request's culture.
            Me.InitializeCulture()
            Dim tokenControl As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
            Dim headControl As System.Web.UI.HtmlControls.HtmlHead
            Dim formControl As System.Web.UI.HtmlControls.HtmlForm
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(tokenControl)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            headControl = Me.__BuildControl__control2()
            parser.AddParsedSubObject(headControl)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<body onload=""PageLoad()"" class=""pane-iframe activity"">" & vbCrLf & "    "))
            formControl = Me.__BuildControlpageform()
            parser.AddParsedSubObject(formControl)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 176018190
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
