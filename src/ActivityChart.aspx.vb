' Builds the activity-chart page by deriving from the ActivityChart base class and adding a
' style-header control and a language-token control. FrameworkInitialize first points the page at
' its shared string resource, then builds the control tree, then registers file dependencies. The
' tree builder adds the two user controls in a fixed order and installs __Render__control1 as the
' page's render delegate. The render delegate writes a stored resource chunk, both controls by
' index, the themed style, and the closing markup. Static fields are filled once by the first
' instance and reused by later ones.
Imports System.Web.UI

Namespace ASP
    Public Class mondo_lang_sys_forms_activitychart_aspx
        Inherits Global.CylaTia.Clients.WebMail.Mondo.ActivityChart
        Implements Global.System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Set to True once the first instance has loaded the string resource and dependency list,
        ''' so later constructions skip that work.
        ''' </summary>
        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/ActivityChart.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' In VB the bound is the upper index, so (2) holds three paths: the page itself
                ' and the two user controls it embeds.
                Dim dependencies(2) As String
                dependencies(0) = "~/Mondo/lang/sys/Forms/ActivityChart.aspx"
                dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
                dependencies(2) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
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
        ''' Returning False turns off name-based wiring of page events, so handlers such as
        ''' Page_Load run only if the base class wires them explicitly.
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
                Return CType(Me.Context.ApplicationInstance, global_asax)
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControlUscStyleHeader1() As mondo_lang_controls_uscstyleheader_ascx
            Dim ctrl As mondo_lang_controls_uscstyleheader_ascx = New mondo_lang_controls_uscstyleheader_ascx()
            ' The field is assigned before initialization so the page's UscStyleHeader1 member
            ' points at the same instance that is added to the tree.
            Me.UscStyleHeader1 = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "UscStyleHeader1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluscToken() As mondo_lang_controls_usclanguagetoken_ascx
            Dim ctrl As mondo_lang_controls_usclanguagetoken_ascx = New mondo_lang_controls_usclanguagetoken_ascx()
            Me.uscToken = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "uscToken"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_activitychart_aspx)
            ' Event validation is off for this page, so postback and callback arguments are not
            ' checked against values registered during rendering.
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx = Me.__BuildControlUscStyleHeader1()
            Dim languageToken As mondo_lang_controls_usclanguagetoken_ascx
            Dim parser As IParserAccessor = __ctrl
            ' Add order sets the Controls indexes that __Render__control1 reads: the style header
            ' is 0 and the language token is 1, so reordering these calls swaps what is rendered.
            parser.AddParsedSubObject(styleHeader)
            languageToken = Me.__BuildControluscToken()
            parser.AddParsedSubObject(languageToken)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Writes 259 bytes starting at offset 368705 of the string resource that
            ' FrameworkInitialize attached.
            Me.WriteUTF8ResourceString(__w, 368705, 259, True)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(" " & vbCrLf & "    ")
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            ' Inserts the base class's themed style output just before the head is closed.
            __w.Write(GetThemedStyle())
            __w.Write(vbCrLf & "</head>" & vbCrLf & " " & vbCrLf & "<body class=""options_background stats_activityChart"">" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must run before the tree is built and rendered, because WriteUTF8ResourceString
            ' reads from this pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A fixed value for this page type.
            Return 1320255457
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
