Imports System.Web.UI

Namespace ASP
    ''' <summary>
    ''' Page class for ManageShares.aspx: the language token, the style header and the script include
    ''' controls, plus static markup.
    ''' </summary>
    Public Class mondo_lang_sys_forms_manageshares_aspx
        Inherits Global.CylaTia.Clients.WebMail.Mondo.ManageShares
        Implements Global.System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared by all instances of this page. The constructor sets it after filling the two
        ''' fields below on the first instance, so later instances skip that work.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the page's static markup, read once from the page's resource. It is written in
        ''' slices by the render method.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Holds the wrapped dependency list for the page file and its three user controls, built
        ''' once and reused by each instance.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/ManageShares.aspx"
            ' Runs only for the first instance.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(3) As String
                dependencies(0) = "~/Mondo/lang/sys/Forms/ManageShares.aspx"
                dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
                dependencies(2) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
                dependencies(3) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
            Get
                ' Returns the context's profile as the default profile type.
                Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
            End Get
        End Property

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' With False, handlers are not found by their names. OnInit and OnLoad overrides
                ' in the base classes are unaffected.
                Return False
            End Get
        End Property

        Protected ReadOnly Property ApplicationInstance() As global_asax
            Get
                ' Returns the running application as the site's application class.
                Return CType(Me.Context.ApplicationInstance, global_asax)
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
            Dim ctrl As mondo_lang_controls_usclanguagetoken_ascx = New mondo_lang_controls_usclanguagetoken_ascx()
            ' Fills the inherited field before the control is initialized, so GetText calls in
            ' base classes find it.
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
            ' Code-behind classes add script literals to this field in OnInit or OnLoad. Both run
            ' after this tree is built.
            Me.ScriptsInclude = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "ScriptsInclude"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_manageshares_aspx)
            ' Posted values are not checked against the rendered page.
            __ctrl.EnableEventValidation = False
            ' Sets the culture before the controls exist.
            Me.InitializeCulture()
            Dim languageToken As mondo_lang_controls_usclanguagetoken_ascx = Me.__BuildControluscToken()
            Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
            Dim scripts As mondo_lang_controls_scriptsinclude_ascx
            Dim parser As IParserAccessor = __ctrl
            ' Children are added in the order token, style header, scripts, which gives indexes 0,
            ' 1 and 2. The render method depends on exactly this order.
            parser.AddParsedSubObject(languageToken)
            styleHeader = Me.__BuildControlUscStyleHeader1()
            parser.AddParsedSubObject(styleHeader)
            scripts = Me.__BuildControlScriptsInclude()
            parser.AddParsedSubObject(scripts)
            ' The delegate takes over rendering, so the children show only where it renders them.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Renders the language token, which produces no output. It still comes first to match
            ' index 0.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & "<head>" & vbCrLf & "    <title>")
            ' The text is HTML-encoded. A token the language file lacks comes out unchanged, such
            ' as [ME_TXT-ManageShares].
            __w.Write(uscToken.GetText("[ME_TXT-ManageShares]", True))
            __w.Write("</title>" & vbCrLf & "    <meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"" />" & vbCrLf & "    ")
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(2).RenderControl(__w)
            ' Writes a slice of the string resource by start and length. Each slice starts where
            ' the last ended: 203647 plus 3000 is 206647, then 206847, 207247 and 207647, which
            ' runs 9546 to the end.
            Me.WriteUTF8ResourceString(__w, 203647, 3000, True)
            __w.Write(uscToken.GetText("[ME_TXT-Folder]", True))
            Me.WriteUTF8ResourceString(__w, 206647, 200, True)
            __w.Write(uscToken.GetText("[ME_TXT-Mailboxes]", True))
            Me.WriteUTF8ResourceString(__w, 206847, 400, True)
            __w.Write(uscToken.GetText("[ME_TXT-Remove]", True))
            Me.WriteUTF8ResourceString(__w, 207247, 400, True)
            __w.Write(uscToken.GetText("[ME_TXT-Add]", True))
            Me.WriteUTF8ResourceString(__w, 207647, 9546, True)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Points at the shared resource before the tree is built, since every static slice
            ' comes from it.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Adds the dependency list to this instance.
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A constant returned for every instance of this page type.
            Return 1153900403
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
            ' Only passes the request to the base page.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
