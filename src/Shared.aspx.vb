' Builds the shared page on the _Shared base class from a language token, a style header and a
' scripts include. FrameworkInitialize attaches the shared string resource, builds the three
' controls in a fixed order, and registers file dependencies. The render delegate writes the
' DOCTYPE and the head with a localized title, renders the style header and scripts by index, and
' finishes with one stored resource chunk. The first instance loads the resource and dependency
' list into static fields that later instances reuse.
Imports System.Web.UI

Namespace ASP
    Public Class mondo_lang_sys_forms_shared_aspx
        Inherits Global.CylaTia.Clients.WebMail._Shared
        Implements Global.System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Guards one-time loading of the static resource and dependency data in the constructor.
        ''' </summary>
        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/Shared.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' Upper bound 3 gives four entries: the page and the three user controls it
                ' embeds.
                Dim dependencies(3) As String
                dependencies(0) = "~/Mondo/lang/sys/Forms/Shared.aspx"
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
        '''<remarks>
        '''Auto-generated property.
        '''</remarks>
        Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
            Get
                Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
            End Get
        End Property

        ''' <summary>
        ''' False means page events are not hooked up by method name; handlers must be wired
        ''' explicitly.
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
                ' Throws InvalidCastException if the current application instance is not a
                ' global_asax.
                Return CType(Me.Context.ApplicationInstance, global_asax)
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
            Dim ctrl As mondo_lang_controls_usclanguagetoken_ascx = New mondo_lang_controls_usclanguagetoken_ascx()
            ' The page's uscToken field is set here and later used by the render delegate to fetch
            ' the title text.
            Me.uscToken = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "uscToken"
            Return ctrl
        End Function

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
        Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_shared_aspx)
            ' Postback and callback arguments are not validated against rendered values on this
            ' page.
            __ctrl.EnableEventValidation = False
            ' Culture is set before the controls are constructed.
            Me.InitializeCulture()
            Dim languageToken As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
            Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
            Dim scripts As mondo_lang_controls_scriptsinclude_ascx
            Dim parser As IParserAccessor = __ctrl
            ' Add order fixes the indexes read during render: token 0, style header 1, scripts 2;
            ' changing one without the other renders the wrong control.
            parser.AddParsedSubObject(languageToken)
            styleHeader = Me.__BuildControlUscStyleHeader1()
            parser.AddParsedSubObject(styleHeader)
            scripts = Me.__BuildControlScriptsInclude()
            parser.AddParsedSubObject(scripts)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' The token control renders before the DOCTYPE line, so its output, if any, comes
            ' first in the response.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & "<head>" & vbCrLf & "    <title>")
            ' The title text comes from the Shared token resolved by uscToken, so it follows the
            ' active language.
            __w.Write(uscToken.GetText("[ME_TXT-Shared]", True))
            __w.Write("</title>" & vbCrLf & "    <meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"" />" & vbCrLf & "    ")
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(2).RenderControl(__w)
            ' The rest of the document is a single chunk of 2283 bytes starting at offset 368964
            ' of the page's string resource.
            Me.WriteUTF8ResourceString(__w, 368964, 2283, True)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must run before the tree is built, because rendering reads resource chunks through
            ' this pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Constant value for this page type.
            Return 1066187868
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
            ' Delegates directly to the base class with no added behavior.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
