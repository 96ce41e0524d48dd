Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
    Public Class mondo_lang_sys_forms_addressbook_aspx
        Inherits Global.CylaTia.Clients.WebMail.Mondo.AddressBook
        Implements Global.System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/AddressBook.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(3) As String
                dependencies(0) = "~/Mondo/lang/sys/Forms/AddressBook.aspx"
                dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
                dependencies(2) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
                dependencies(3) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        '''<summary>
        '''Profile property.
        '''</summary>
        Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
            Get
                Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
            End Get
        End Property

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        '''<summary>
        '''ApplicationInstance property.
        '''</summary>
        Protected Overloads ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
            Get
                Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
            End Get
        End Property

        <DebuggerNonUserCode()> _
        Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
            Dim control As mondo_lang_controls_usclanguagetoken_ascx = New mondo_lang_controls_usclanguagetoken_ascx()
            Me.uscToken = control
            control.InitializeAsUserControl(Me.Page)
            control.ID = "uscToken"
            Return control
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlUscStyleHeader1() As mondo_lang_controls_uscstyleheader_ascx
            Dim control As mondo_lang_controls_uscstyleheader_ascx = New mondo_lang_controls_uscstyleheader_ascx()
            Me.UscStyleHeader1 = control
            control.InitializeAsUserControl(Me.Page)
            control.ID = "UscStyleHeader1"
            Return control
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlScriptsInclude() As mondo_lang_controls_scriptsinclude_ascx
            Dim control As mondo_lang_controls_scriptsinclude_ascx = New mondo_lang_controls_scriptsinclude_ascx()
            Me.ScriptsInclude = control
            control.InitializeAsUserControl(Me.Page)
            control.ID = "ScriptsInclude"
            control.Flags = "EXPIRE"
            Return control
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControldlFolder() As DropDownList
            Dim control As DropDownList = New DropDownList()
            Me.dlFolder = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "dlFolder"
            CType(control, IAttributeAccessor).SetAttribute("name", "ddFolder")
            CType(control, IAttributeAccessor).SetAttribute("onchange", "SourceChange(this);")
            Return control
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlfrmAB() As HtmlForm
            Dim control As HtmlForm = New HtmlForm()
            Me.frmAB = control
            control.ID = "frmAB"
            Dim folderList As DropDownList = Me.__BuildControldlFolder()
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(folderList)
            control.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderfrmAB))
            Return control
        End Function

        Private Sub __RenderfrmAB(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 306158, 1009, True)
            __w.Write(uscToken.GetText("[ME_TXT-AddressBook]", True))
            __w.Write("</h1>" & vbCrLf & "                                    </div>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""popupWin_topBar_table_right""><div class=""popupWin_bttn_close"" onclick=""CloseWindow()"" title=""")
            __w.Write(uscToken.GetText("[ME_TXT-Close]", True))
            Me.WriteUTF8ResourceString(__w, 307167, 668, True)
            parameterContainer.Controls(0).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 307835, 1036, True)
            __w.Write(uscToken.GetText("[ME_TXT-EnterSearchHere]", True))
            Me.WriteUTF8ResourceString(__w, 308871, 1005, True)
            __w.Write(uscToken.GetText("[ME_TXT-View]", True))
            Me.WriteUTF8ResourceString(__w, 309876, 975, True)
            __w.Write(uscToken.GetText("[ME_TXT-FullName]", True))
            __w.Write("</li></div>" & vbCrLf & "                                                            <div id=""Nickname"" class=""dropDown_item"" onclick=""ToggleDropDownSelect(this, 4);""><li class=""dropDown_icon_blank"">")
            __w.Write(uscToken.GetText("[ME_TXT-Nickname]", True))
            __w.Write("</li></div>" & vbCrLf & "                                                            <div id=""Email"" class=""dropDown_item"" onclick=""ToggleDropDownSelect(this, 5);""><li class=""dropDown_icon_tick"">")
            __w.Write(uscToken.GetText("[ME_TXT-Email]", True))
            __w.Write("</li></div>" & vbCrLf & "                                                            <div id=""Business"" class=""dropDown_item"" onclick=""ToggleDropDownSelect(this, 6);""><li class=""dropDown_icon_blank"">")
            __w.Write(uscToken.GetText("[ME_TXT-Business]", True))
            __w.Write("</li></div>" & vbCrLf & "                                                            <div id=""PhoneM"" class=""dropDown_item"" onclick=""ToggleDropDownSelect(this, 7);""><li class=""")
            __w.Write(IIf(GetView() = "Mobile", "dropDown_icon_tick", "dropDown_icon_blank"))
            __w.Write(""">")
            __w.Write(uscToken.GetText("[ME_TXT-Phone(M)]", True))
            Me.WriteUTF8ResourceString(__w, 310851, 1627, True)
            __w.Write(uscToken.GetText("[ME_TXT-Select/DeselectAll]", True))
            __w.Write(""" onclick=""SetSelectAllCheckbox(this);""/></td>" & vbCrLf & "                                                                  <td class=""dataTable_icon"" id=""ContactGroup""><div class=""dataTable_icon_group_head"" title=""")
            __w.Write(uscToken.GetText("[ME_TXT-SortBy]", True))
            __w.Write(" " & uscToken.GetText("[ME_TXT-Group]", True) & """ onclick=""ToggleColSort(this, 2)""></div></td>" & vbCrLf & "                                                                  <td class=""dataTable_name"" id=""FullName"" title=""")
            __w.Write(uscToken.GetText("[ME_TXT-SortByFullName]", True))
            __w.Write(""">" & vbCrLf & "                                              " & vbTab & "                    <div class=""tableHead_bttn_shell"" onclick=""ToggleColSort(this, 3)"">" & vbCrLf & "                                                                       <div class=""tableHead_bttn_txt"">")
            __w.Write(uscToken.GetText("[ME_TXT-FullName]", True))
            Me.WriteUTF8ResourceString(__w, 312478, 396, True)
            __w.Write(uscToken.GetText("[ME_TXT-SortByNickname]", True))
            __w.Write(""">" & vbCrLf & "                                                                    <div class=""tableHead_bttn_shell"" onclick=""ToggleColSort(this, 4)"">" & vbCrLf & "                                                                      <div class=""tableHead_bttn_txt"">")
            __w.Write(uscToken.GetText("[ME_TXT-Nickname]", True))
            Me.WriteUTF8ResourceString(__w, 312874, 380, True)
            __w.Write(uscToken.GetText("[ME_TXT-SortByEmailAddress]", True))
            __w.Write(""">" & vbCrLf & "                                                                    <div class=""tableHead_bttn_shell"" onclick=""ToggleColSort(this, 5)"">" & vbCrLf & "                                                                      <div class=""tableHead_bttn_txt"">")
            __w.Write(uscToken.GetText("[ME_TXT-EmailAddress]", True))
            Me.WriteUTF8ResourceString(__w, 313254, 386, True)
            __w.Write(uscToken.GetText("[ME_TXT-SortBy]", True))
            Me.WriteUTF8ResourceString(__w, 313640, 261, True)
            __w.Write(uscToken.GetText("[ME_TXT-Business]", True))
            Me.WriteUTF8ResourceString(__w, 313901, 381, True)
            __w.Write(uscToken.GetText("[ME_TXT-SortBy]", True))
            Me.WriteUTF8ResourceString(__w, 314282, 261, True)
            __w.Write(uscToken.GetText("[ME_TXT-Phone(M)]", True))
            Me.WriteUTF8ResourceString(__w, 314543, 2296, True)
            __w.Write(uscToken.GetText("[ME_TXT-To]", True))
            Me.WriteUTF8ResourceString(__w, 316839, 665, True)
            __w.Write(uscToken.GetText("[ME_TXT-CC]", True))
            Me.WriteUTF8ResourceString(__w, 317504, 667, True)
            __w.Write(uscToken.GetText("[ME_TXT-Bcc]", True))
            Me.WriteUTF8ResourceString(__w, 318171, 880, True)
            __w.Write(uscToken.GetText("[ME_TXT-Cancel]", True))
            Me.WriteUTF8ResourceString(__w, 319051, 360, True)
            __w.Write(uscToken.GetText("[ME_TXT-OK]", True))
            Me.WriteUTF8ResourceString(__w, 319411, 1128, True)
        End Sub

        <DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_addressbook_aspx)
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            Dim tokenControl As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
            Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
            Dim scriptsControl As mondo_lang_controls_scriptsinclude_ascx
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(tokenControl)
            styleHeader = Me.__BuildControlUscStyleHeader1()
            parser.AddParsedSubObject(styleHeader)
            scriptsControl = Me.__BuildControlScriptsInclude()
            parser.AddParsedSubObject(scriptsControl)
            form = Me.__BuildControlfrmAB()
            parser.AddParsedSubObject(form)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & "    <head>" & vbCrLf & vbTab & "    <title>")
            __w.Write(uscToken.GetText("[ME_TXT-AddressBookPageTitle]", True))
            __w.Write("</title>" & vbCrLf & vbTab & "    <meta http-equiv=""Content-Type"" content=""text/html;charset=UTF-8"">" & vbCrLf & vbTab & "    " & vbCrLf & vbTab & "    ")
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & "    ")
            parameterContainer.Controls(2).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 320539, 1679, True)
            __w.Write(Session("ME_VALIDATIONTOKEN"))
            __w.Write("';" & vbCrLf & vbCrLf & vbTab & "        var SkinRoot = '")
            __w.Write(Session("skin"))
            __w.Write("';" & vbCrLf & vbTab & "        var gView = '")
            __w.Write(GetView())
            Me.WriteUTF8ResourceString(__w, 322218, 14517, True)
            __w.Write(JsStringText(Me.ParseRequestArgument("AddressesTo", Global.CylaTia.SessionValidation.ArgumentShape.None, "")))
            __w.Write(""";" & vbCrLf & vbTab & "            var sAddrCc = """)
            __w.Write(JsStringText(Me.ParseRequestArgument("AddressesCc", Global.CylaTia.SessionValidation.ArgumentShape.None, "")))
            __w.Write(""";" & vbCrLf & vbTab & "            var sAddrBcc = """)
            __w.Write(JsStringText(Me.ParseRequestArgument("AddressesBcc", Global.CylaTia.SessionValidation.ArgumentShape.None, "")))
            __w.Write(""";" & vbCrLf & vbCrLf & vbTab & "            var CCRow = document.getElementById('CCRow');" & vbCrLf & vbTab & "            var BCCRow = document.getElementById('BCCRow');" & vbCrLf & vbTab & "            var CCFieldProvided = """)
            __w.Write(JsStringText(Me.ParseRequestArgument("FieldCc", Global.CylaTia.SessionValidation.ArgumentShape.None, "")))
            __w.Write(""" != """";" & vbCrLf & vbTab & "            var BCCFieldProvided = """)
            __w.Write(JsStringText(Me.ParseRequestArgument("FieldBcc", Global.CylaTia.SessionValidation.ArgumentShape.None, "")))
            Me.WriteUTF8ResourceString(__w, 336735, 2189, True)
            If gDirectoryEnabled Then
                __w.Write(vbCrLf & "                if (DdSource.selectedIndex == 1) iSource = 1;" & vbCrLf & "                ")
            End If
            Me.WriteUTF8ResourceString(__w, 338924, 18341, True)
            __w.Write(JsStringText(Me.ParseRequestArgument("FieldTo", Global.CylaTia.SessionValidation.ArgumentShape.None, "")))
            __w.Write("';" & vbCrLf & vbTab & "                var fieldCc = '")
            __w.Write(JsStringText(Me.ParseRequestArgument("FieldCc", Global.CylaTia.SessionValidation.ArgumentShape.None, "")))
            __w.Write("';" & vbCrLf & vbTab & "                var fieldBcc = '")
            __w.Write(JsStringText(Me.ParseRequestArgument("FieldBcc", Global.CylaTia.SessionValidation.ArgumentShape.None, "")))
            Me.WriteUTF8ResourceString(__w, 357265, 4745, True)
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        Private Shared Function JsStringText(ByVal value As Object) As String
            Return Global.System.Web.HttpUtility.JavaScriptStringEncode(Convert.ToString(value))
        End Function

        <DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 565089116
        End Function

        <DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
