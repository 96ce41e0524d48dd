Option Strict On
Option Explicit On

Imports System.Web.UI

Namespace ASP
    Public Class mondo_lang_sys_forms_accessdenied_aspx
        Inherits Global.CylaTia.Clients.WebMail.Mondo.AccessDenied
        Implements Global.System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/AccessDenied.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(4) As String
                dependencies(0) = "~/Mondo/lang/sys/Forms/AccessDenied.aspx"
                dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
                dependencies(2) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
                dependencies(3) = "~/Mondo/lang/Controls/ScriptTranslationsArray.ascx"
                dependencies(4) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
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
        Private Function __BuildControlScriptTranslationsArray() As mondo_lang_controls_scripttranslationsarray_ascx
            Dim control As mondo_lang_controls_scripttranslationsarray_ascx = New mondo_lang_controls_scripttranslationsarray_ascx()
            Me.ScriptTranslationsArray = control
            control.InitializeAsUserControl(Me.Page)
            control.ID = "ScriptTranslationsArray"
            control.EnableViewState = False
            Return control
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_accessdenied_aspx)
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            Dim tokenControl As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
            Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
            Dim scriptsControl As mondo_lang_controls_scriptsinclude_ascx
            Dim translationsControl As mondo_lang_controls_scripttranslationsarray_ascx
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(tokenControl)
            styleHeader = Me.__BuildControlUscStyleHeader1()
            parser.AddParsedSubObject(styleHeader)
            scriptsControl = Me.__BuildControlScriptsInclude()
            parser.AddParsedSubObject(scriptsControl)
            translationsControl = Me.__BuildControlScriptTranslationsArray()
            parser.AddParsedSubObject(translationsControl)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">" & vbCrLf & "<html>" & vbCrLf & vbTab & "<head>" & vbCrLf & vbTab & vbTab & "<title>")
            __w.Write(uscToken.GetText("[ME_TXT-AccessDenied]", True))
            __w.Write("</title>" & vbCrLf & vbTab & vbTab & "<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8""/>" & vbCrLf & vbTab & vbTab & "<meta name=""ROBOTS"" content=""NOINDEX,NOFOLLOW""/>" & vbCrLf & vbTab & vbTab)
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(3).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 367617, 1088, True)
        End Sub

        <DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1218298332
        End Function

        <DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
