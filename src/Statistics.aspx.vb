' Builds and renders the statistics page. The constructor loads a string resource and a
' file-dependency list into shared fields once. FrameworkInitialize points the page at that
' resource, adds three user controls as children, and installs a render delegate. The delegate
' writes an XHTML head around those children: the localized title comes from the language-token
' control, and the rest comes from resource slices interleaved with the current theme and OLE
' Automation timestamps.
Imports CylaTia.Enterprise.Common

Imports MEWMSystem = CylaTia.Enterprise.System
Imports MEASPAdmin = CylaTia.Administration

Namespace ASP
Public Class mondo_lang_sys_forms_statistics_aspx
    Inherits CylaTia.Clients.WebMail.Mondo.Statistics
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' The first constructed instance sets this, so later instances reuse the shared resource
    ''' handle and dependency list instead of reading them again.
    ''' </summary>
    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/Statistics.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' Visual Basic array bounds are inclusive, so (3) gives four slots, 0 through 3, one
            ' for each file listed below.
            Dim dependencies(3) As String
            dependencies(0) = "~/Mondo/lang/sys/Forms/Statistics.aspx"
            dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
            dependencies(2) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
            dependencies(3) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    Protected ReadOnly Property Profile As System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    ''' <summary>
    ''' Returning False turns off name-based wiring of handlers such as Page_Load, so page events
    ''' are only handled where they are attached explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance As global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, global_asax)
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
        Dim ctrl As New mondo_lang_controls_usclanguagetoken_ascx()
        ' The field is assigned before the control is initialized so that the render delegate
        ' calls GetText on this same instance.
        uscToken = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "uscToken"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlUscStyleHeader1() As mondo_lang_controls_uscstyleheader_ascx
        Dim ctrl As New mondo_lang_controls_uscstyleheader_ascx()
        UscStyleHeader1 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "UscStyleHeader1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlScriptsInclude() As mondo_lang_controls_scriptsinclude_ascx
        Dim ctrl As New mondo_lang_controls_scriptsinclude_ascx()
        ScriptsInclude = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "ScriptsInclude"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(__ctrl As mondo_lang_sys_forms_statistics_aspx)
        __ctrl.EnableEventValidation = False
        Me.InitializeCulture()
        ' The order of the AddParsedSubObject calls fixes the child indices the render delegate
        ' uses: Controls(0) is the language token, Controls(1) the style header and Controls(2)
        ' the scripts include. Reordering the calls without changing the delegate renders the
        ' wrong control in each slot.
        Dim languageToken As mondo_lang_controls_usclanguagetoken_ascx = __BuildControluscToken()
        Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
        Dim scripts As mondo_lang_controls_scriptsinclude_ascx
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(languageToken)
        styleHeader = __BuildControlUscStyleHeader1()
        parser.AddParsedSubObject(styleHeader)
        scripts = __BuildControlScriptsInclude()
        parser.AddParsedSubObject(scripts)
        ' From here on the page's output comes only from __Render__control1, which renders each
        ' child itself.
        __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __Render__control1))
    End Sub

    Private Sub __Render__control1(__w As System.Web.UI.HtmlTextWriter, parameterContainer As System.Web.UI.Control)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & "    <head>" & vbCrLf & "        <title>")
        __w.Write(uscToken.GetText("[ME_TXT-Statistics]", True))
        __w.Write("</title>" & vbCrLf & "        <meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"" />" & vbCrLf & vbTab & "    ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "    " & vbTab)
        parameterContainer.Controls(2).RenderControl(__w)
        ' Each call copies a slice of the page's UTF-8 resource given as offset and length. The
        ' slices run back to back, 17691 + 4824 = 22515 and 22515 + 387 = 22902, so resizing one
        ' slice shifts every later offset.
        Me.WriteUTF8ResourceString(__w, 17691, 4824, True)
        ' Now is read separately here and below, so the two written timestamps can differ
        ' slightly.
        __w.Write(Now.ToOADate().ToString())
        Me.WriteUTF8ResourceString(__w, 22515, 387, True)
        __w.Write(GetCurrentTheme())
        __w.Write("&CDT=")
        __w.Write(Now.ToOADate().ToString())
        Me.WriteUTF8ResourceString(__w, 22902, 292, True)
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' This must come before __BuildControlTree and any rendering, because the render delegate
        ' reads its static markup through this resource pointer.
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1005186553
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
