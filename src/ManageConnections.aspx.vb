' Renders a page whose form shows localized labels for a mailbox to open, a mail user, a resource
' to open and a connect action. The constructor caches the page's string resource and file
' dependency list in shared fields, FrameworkInitialize builds the control tree, and two render
' delegates write the markup. The tree holds a language token control, a style header, a scripts
' include and a post-back form that wraps page border start and end controls. Both render methods
' find children by position, so they depend on the order in which the build methods add them.
' Static markup comes from contiguous slices of the cached string resource, and every label comes
' from uscToken.GetText.
Imports CylaTia.Clients.WebMail.Mondo
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CylaTia.Administration
Imports CylaTia.Clients.WebMail
Imports System.Web
Imports System.Security.Cryptography
Imports CylaTia.Store


Namespace ASP
Partial Public Class mondo_lang_sys_forms_manageconnections_aspx
    Inherits Mondo.Connections
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Set by the first constructor call; once it is True, later instances reuse the two shared
    ''' fields below instead of reading them again.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the whole string resource for the page; each WriteUTF8ResourceString call reads a
    ''' slice of it by offset and length once SetStringResourcePointer has registered it.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped dependency list built from the six paths in the constructor and attached to every
    ''' instance in FrameworkInitialize.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/ManageConnections.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' dependencies(5) declares six elements, indexes 0 to 5: one for the page itself and
            ' one for each of the five user controls that __BuildControlTree creates.
            Dim dependencies(5) As String
            dependencies(0) = "~/Mondo/lang/sys/Forms/ManageConnections.aspx"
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
    ''' Creates the language token control and stores it in uscToken; both render methods call
    ''' uscToken.GetText, so the field must be set before either render delegate runs.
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
    ''' The width and help settings are applied here, before the control is added to the form, so
    ''' they are in place when it renders.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlPageBorder_Start1() As mondo_lang_controls_uscpageborder_start_ascx
        Dim borderStart As mondo_lang_controls_uscpageborder_start_ascx = New mondo_lang_controls_uscpageborder_start_ascx()
        Me.PageBorder_Start1 = borderStart
        borderStart.InitializeAsUserControl(Me.Page)
        borderStart.ID = "PageBorder_Start1"
        borderStart.Width = "420px"
        borderStart.HasHelp = True
        borderStart.HelpTopic = "Shared_Folders"
        Return borderStart
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControluscPageBorder_End1() As mondo_lang_controls_uscpageborder_end_ascx
        Dim borderEnd As mondo_lang_controls_uscpageborder_end_ascx = New mondo_lang_controls_uscpageborder_end_ascx()
        Me.uscPageBorder_End1 = borderEnd
        borderEnd.InitializeAsUserControl(Me.Page)
        borderEnd.ID = "uscPageBorder_End1"
        Return borderEnd
    End Function

    ''' <summary>
    ''' Adds the border start control first and the border end control second; __Render__control2
    ''' relies on that order and reads them as Controls(0) and Controls(1).
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlForm
        Dim form As System.Web.UI.HtmlControls.HtmlForm = New System.Web.UI.HtmlControls.HtmlForm()
        form.Method = "post"
        Dim borderStart As mondo_lang_controls_uscpageborder_start_ascx = Me.__BuildControlPageBorder_Start1()
        Dim borderEnd As mondo_lang_controls_uscpageborder_end_ascx
        Dim parser As System.Web.UI.IParserAccessor = form
        parser.AddParsedSubObject(borderStart)
        borderEnd = Me.__BuildControluscPageBorder_End1()
        parser.AddParsedSubObject(borderEnd)
        ' With a render delegate set, the form's children render only where __Render__control2
        ' calls RenderControl on them.
        form.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control2))
        Return form
    End Function

    ''' <summary>
    ''' Interleaves resource slices with localized labels. Each slice starts where the previous one
    ''' ended: 23194 plus 390 gives 23584, the next offset, and the chain runs on until 26086 plus
    ''' 464 gives 26550, the offset where __Render__control1 begins its first slice. Changing one
    ''' length means the offsets after it no longer line up with it.
    ''' </summary>
    Private Sub __Render__control2(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        __w.Write(vbTab)
        Me.WriteFormValidationField()
        Me.WriteUTF8ResourceString(__w, 23194, 390, True)
        parameterContainer.Controls(0).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 23584, 428, True)
        __w.Write(uscToken.GetText("[ME_TXT-MailboxToOpen]", True))
        Me.WriteUTF8ResourceString(__w, 24012, 742, True)
        __w.Write(uscToken.GetText("[ME_TXT-MailUserLabel]", True))
        Me.WriteUTF8ResourceString(__w, 24754, 756, True)
        __w.Write(uscToken.GetText("[ME_TXT-ResourceToOpenLabel]", True))
        Me.WriteUTF8ResourceString(__w, 25510, 576, True)
        __w.Write(uscToken.GetText("[ME_TXT-Connect]", True))
        Me.WriteUTF8ResourceString(__w, 26086, 464, True)
        parameterContainer.Controls(1).RenderControl(__w)
        ' Writes the closing div, td, tr and table tags after the border end control has rendered.
        __w.Write(vbCrLf & "                             </div>" & vbCrLf & "        " & vbTab & "            </div>" & vbCrLf & "        " & vbTab & "        </td>" & vbCrLf & "        " & vbTab & "    </tr>" & vbCrLf & "             </table>" & vbCrLf & vbTab & vbTab)
    End Sub

    ''' <summary>
    ''' Adds the top-level children in a fixed order: token, style header, scripts include, form.
    ''' __Render__control1 reads them as Controls(0) to Controls(3), so inserting or reordering an
    ''' AddParsedSubObject call shifts every index after it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_manageconnections_aspx)
        ' Turns off event validation for postbacks to this page.
        __ctrl.EnableEventValidation = False
        ' Runs before any child control is created.
        Me.InitializeCulture()
        Dim tokenControl As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
        Dim headerControl As mondo_lang_controls_uscstyleheader_ascx
        Dim scriptsControl As mondo_lang_controls_scriptsinclude_ascx
        Dim form As System.Web.UI.HtmlControls.HtmlForm
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(tokenControl)
        headerControl = Me.__BuildControlUscStyleHeader1()
        parser.AddParsedSubObject(headerControl)
        scriptsControl = Me.__BuildControlScriptsInclude()
        parser.AddParsedSubObject(scriptsControl)
        form = Me.__BuildControl__control2()
        parser.AddParsedSubObject(form)
        __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the token control first, then the document head with a localized title, the header
    ''' and scripts controls, resource slices around the session user name, and last the form and
    ''' the closing body and html tags.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & vbTab & "<head>" & vbCrLf & vbTab & vbTab & "<title>")
        __w.Write(uscToken.GetText("[ME_TXT-Connections]", True))
        __w.Write("</title>" & vbCrLf & vbTab & vbTab & "<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"" />" & vbCrLf & vbTab & vbTab)
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & vbTab & vbTab)
        parameterContainer.Controls(2).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 26550, 4841, True)
        ' Writes the AUTH_USERNAME session value between two contiguous slices: 26550 plus 4841
        ' gives 31391, the offset of the next slice.
        __w.Write(Me.Session("AUTH_USERNAME"))
        Me.WriteUTF8ResourceString(__w, 31391, 3254, True)
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</html>" & vbCrLf)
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
        Return -2085067918
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class

End Namespace
