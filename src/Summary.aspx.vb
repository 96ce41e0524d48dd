' Builds and renders the account summary page, using the same constructor, control-tree and
' resource setup as the statistics page. The render delegate writes an XHTML head and then puts
' the session's user name and account into script string variables. It then lays out sections for
' mailbox, account usage, startup page, upcoming appointments and upcoming tasks, whose headings
' and labels come from the language-token control. The number cells are written empty, each with
' only an id such as lInboxUnread or lUsage.
Imports CylaTia.Enterprise
Imports CylaTia.Enterprise.Common
Imports MEASPAdmin = CylaTia.Administration

Namespace ASP
Public Class mondo_lang_sys_forms_summary_aspx
    Inherits CylaTia.Clients.WebMail.Mondo.Summary
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' The first constructed instance sets this flag, so later instances share one resource handle
    ''' and one dependency list.
    ''' </summary>
    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Mondo/lang/sys/Forms/Summary.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' The upper bound is inclusive, so (5) gives six slots: the page itself and five
            ' user-control files, two more than the three controls built as children below.
            Dim dependencies(5) As String
            dependencies(0) = "~/Mondo/lang/sys/Forms/Summary.aspx"
            dependencies(1) = "~/Mondo/lang/Controls/uscstyleheader.ascx"
            dependencies(2) = "~/Mondo/lang/Controls/ScriptsInclude.ascx"
            dependencies(3) = "~/Mondo/lang/Controls/uscpageborder_end.ascx"
            dependencies(4) = "~/Mondo/lang/Controls/uscpageborder_start.ascx"
            dependencies(5) = "~/Mondo/lang/Controls/usclanguagetoken.ascx"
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
    ''' False disables automatic binding of handlers by method name, such as Page_Load, for this
    ''' page.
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
        ' The field is set before InitializeAsUserControl so the render delegate's GetText calls
        ' reach this instance.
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
    Private Sub __BuildControlTree(__ctrl As mondo_lang_sys_forms_summary_aspx)
        ' This turns off the framework's check of posted event arguments for this page.
        __ctrl.EnableEventValidation = False
        ' Runs before any child control is created or added.
        Me.InitializeCulture()
        Dim languageToken As mondo_lang_controls_usclanguagetoken_ascx = __BuildControluscToken()
        Dim styleHeader As mondo_lang_controls_uscstyleheader_ascx
        Dim scripts As mondo_lang_controls_scriptsinclude_ascx
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        ' The call order decides the child indices the render delegate reads: 0 is the language
        ' token, 1 the style header and 2 the scripts include.
        parser.AddParsedSubObject(languageToken)
        styleHeader = __BuildControlUscStyleHeader1()
        parser.AddParsedSubObject(styleHeader)
        scripts = __BuildControlScriptsInclude()
        parser.AddParsedSubObject(scripts)
        ' After this call the page renders only through __Render__control1, which renders the
        ' three children at the points it chooses.
        __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __Render__control1))
    End Sub

    Private Sub __Render__control1(__w As System.Web.UI.HtmlTextWriter, parameterContainer As System.Web.UI.Control)
        ' The language token renders before the DOCTYPE line, so any output it produces comes
        ' first in the document.
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & "    <head>" & vbCrLf & "        <title>")
        __w.Write(uscToken.GetText("[ME_TXT-AccountSummary]", True))
        __w.Write("</title>" & vbCrLf & "        <meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8""/>" & vbCrLf & vbCrLf & "        ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(2).RenderControl(__w)
        ' Resource slices for this page start at offset 0 and follow one another: 0 + 11334 =
        ' 11334, 11334 + 3815 = 15149, 15149 + 317 = 15466, and so on up to 17080 + 611 = 17691.
        ' Resizing any slice therefore moves every offset after it.
        Me.WriteUTF8ResourceString(__w, 0, 11334, True)
        ' Each session value lands between quote characters and becomes a script string value. A
        ' missing key yields Nothing, which writes no text and leaves that string empty.
        __w.Write(Me.Session("AUTH_USERNAME"))
        __w.Write("';" & vbCrLf & "                var sPostoffice = '")
        __w.Write(Me.Session("AUTH_ACCOUNT"))
        Me.WriteUTF8ResourceString(__w, 11334, 3815, True)
        __w.Write(uscToken.GetText("[ME_TXT-Mailbox]", True))
        ' These links call DisplayInbox, DisplayJunkEmail and DisplayDeleted on the parent window,
        ' so the page works only when loaded inside a frame whose parent defines those functions.
        __w.Write("</h2>" & vbCrLf & "                    <table class=""dataTable_borderless"" border=""0"" cellpadding=""0"" cellspacing=""0"">" & vbCrLf & "                      <tr>" & vbCrLf & "                        <td><a href=""javascript:parent.DisplayInbox()"">")
        __w.Write(uscToken.GetText("[ME_TXT-Inbox]", True))
        ' The count cells are empty in the markup and are identified only by their ids,
        ' lInboxUnread here and lJunkUnread below.
        __w.Write("</a></td>" & vbCrLf & "                        <td id=""lInboxUnread"" class=""dataTable_borderless_numbers""></td>" & vbCrLf & "                      </tr>" & vbCrLf & "                      <tr>" & vbCrLf & "                        <td><a href=""javascript:parent.DisplayJunkEmail()"">")
        __w.Write(uscToken.GetText("[ME_TXT-JunkEmail]", True))
        __w.Write("</a></td>" & vbCrLf & "                        <td id=""lJunkUnread"" class=""dataTable_borderless_numbers""></td>" & vbCrLf & "                      </tr>" & vbCrLf & "                      <tr>" & vbCrLf & "                        <td><a href=""javascript:parent.DisplayDeleted()"">")
        __w.Write(uscToken.GetText("[ME_TXT-DeletedItems]", True))
        Me.WriteUTF8ResourceString(__w, 15149, 317, True)
        __w.Write(uscToken.GetText("[ME_TXT-AccountUsage]", True))
        __w.Write("</h2>" & vbCrLf & "                    <table class=""dataTable_borderless"" border=""0"" cellpadding=""0"" cellspacing=""0"">" & vbCrLf & "                      <tr>" & vbCrLf & "                        <td>")
        __w.Write(uscToken.GetText("[ME_TXT-DiskSpaceUsed]", True))
        ' lUsage, lSpaceAvail and the percentage row are written empty in the same way and are
        ' found by id.
        __w.Write("</td>" & vbCrLf & "                        <td id=""lUsage"" class=""dataTable_borderless_numbers""></td>" & vbCrLf & "                      </tr>" & vbCrLf & "                      <tr>" & vbCrLf & "                        <td>")
        __w.Write(uscToken.GetText("[ME_TXT-DiskSpaceAvailable]", True))
        __w.Write("</td>" & vbCrLf & "                        <td id=""lSpaceAvail"" class=""dataTable_borderless_numbers""></td>" & vbCrLf & "                      </tr>" & vbCrLf & "                      <tr>" & vbCrLf & "                        <td>")
        __w.Write(uscToken.GetText("[ME_TXT-UsagePercentage]", True))
        Me.WriteUTF8ResourceString(__w, 15466, 464, True)
        ' Each heading text from GetText is followed by its resource slice, so the sections appear
        ' in the order startup page, upcoming appointments, upcoming tasks.
        __w.Write(uscToken.GetText("[ME_TXT-StartupPage]", True))
        Me.WriteUTF8ResourceString(__w, 15930, 549, True)
        __w.Write(uscToken.GetText("[ME_TXT-UpcomingAppointments]", True))
        Me.WriteUTF8ResourceString(__w, 16479, 601, True)
        __w.Write(uscToken.GetText("[ME_TXT-UpcomingTasks]", True))
        Me.WriteUTF8ResourceString(__w, 17080, 611, True)
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' This must precede __BuildControlTree and rendering, since every WriteUTF8ResourceString
        ' call in the render delegate reads through this pointer.
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -77507715
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
