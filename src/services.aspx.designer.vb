Option Strict On
Option Explicit On

Imports System.Web.UI

Namespace ASP
    Public Class mondo_lang_sys_forms_services_aspx
        Inherits Global.CylaTia.Clients.WebMail.Services
        Implements Global.System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/Services.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(0) As String
                dependencies(0) = "~/Mondo/lang/sys/Forms/Services.aspx"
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
        Private Sub __BuildControlTree(ByVal __ctrl As mondo_lang_sys_forms_services_aspx)
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "<!DOCTYPE html>" & vbCrLf & "<html>" & vbCrLf & "<head>" & vbCrLf & "<title>")
            __w.Write(GetPageTitle())
            Me.WriteUTF8ResourceString(__w, 362010, 313, True)
            __w.Write(GetImagePath())
            __w.Write("services_logo.png) no-repeat;cursor:pointer;}" & vbCrLf & vbCrLf & "    ")
            If IsDark() Then
                Me.WriteUTF8ResourceString(__w, 362323, 465, True)
            Else
                Me.WriteUTF8ResourceString(__w, 362788, 681, True)
            End If
            Me.WriteUTF8ResourceString(__w, 363469, 318, True)
            __w.Write(GetImagePath())
            Me.WriteUTF8ResourceString(__w, 363787, 3830, True)
            If ShowLogo() Then
                __w.Write(vbCrLf & vbCrLf & "        <div class=""services_logo_shell"">" & vbCrLf & "            <div class=""services_logo"" onclick=""""></div>" & vbCrLf & "        </div>" & vbCrLf & "        ")
            End If
            __w.Write(GetServicesHTML())
            __w.Write(vbCrLf & "        <div class=""clear_div""></div>" & vbCrLf & "    </div>" & vbCrLf & "</body>" & vbCrLf & "</html>")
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
            Return -991234705
        End Function

        <DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
