' Stand-in for the webmail's request servlet, its server side, which is not part of these files.
' Requested as ~/Mondo/Servlet/request.aspx with Cmd and its arguments (query or form), it needs
' the signed-in session and its ME_VALIDATIONTOKEN, and works only on the signed-in mailbox's
' files in the mail server stand-in's folder (stubs/MailServer.vb). Its commands:
'   LIST-READ    List          the list's entries, as a JSON array
'   LIST-ADD     List, Entry   adds the entry unless the list holds it
'   LIST-REMOVE  List, Entry   removes the entry
'   VALUES-READ  File          the file's name=value pairs, as a JSON object
'   VALUES-SAVE  File, pairs   saves every other argument as a name=value pair into the file
'   GET-CONTACT  ID, Folder    the post office's directory contacts (Folder $DIRECTORY: each
'                              mailbox's contact file), or the one of mailbox ID ("[name]")
'   UPLOAD-FILE  file          stores the posted file in the mailbox's files and lists its name
'                              in the list "files"; answers the name
'   IMPORT       any           records the import request in the list "imports"; the import
'                              itself is the mail server's work against another server
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization
Imports CylaTia.Store

Namespace CylaTia.Stubs
    Public Class RequestServlet
        Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

        Private Shared ReadOnly ControlArguments As String() = {"Cmd", "File", "ME_VALIDATIONTOKEN"}

        Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
            Get
                Return True
            End Get
        End Property

        Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
            Dim request As HttpRequest = context.Request
            Dim token As String = CStr(context.Session("ME_VALIDATIONTOKEN"))
            context.Response.ContentType = "text/plain"
            If context.Session("AUTH_USERNAME") Is Nothing OrElse token Is Nothing OrElse request("ME_VALIDATIONTOKEN") <> token Then
                Refuse(context, 403, "The session or its validation token is not valid.")
                Return
            End If
            Dim mailboxFolder As String = Path.Combine(CStr(context.Session("AUTH_ACCOUNT")), CStr(context.Session("AUTH_USERNAME")))
            Dim json As New JavaScriptSerializer()
            Select Case request("Cmd")
                Case "LIST-READ"
                    context.Response.Write(json.Serialize(MailServer.ReadList(MailboxFile(mailboxFolder, request("List")))))
                Case "LIST-ADD"
                    MailServer.AddToList(MailboxFile(mailboxFolder, request("List")), request("Entry"))
                Case "LIST-REMOVE"
                    Dim fileName As String = MailboxFile(mailboxFolder, request("List"))
                    MailServer.WriteList(fileName, MailServer.ReadList(fileName).Where(Function(entry) entry <> request("Entry")))
                Case "VALUES-READ"
                    context.Response.Write(json.Serialize(MailServer.ReadValues(MailboxFile(mailboxFolder, request("File")))))
                Case "VALUES-SAVE"
                    Dim fileName As String = MailboxFile(mailboxFolder, request("File"))
                    Dim pairs As New Dictionary(Of String, String)
                    For Each source As NameValueCollection In {request.QueryString, request.Form}
                        For Each name As String In source.AllKeys.Where(Function(key) key IsNot Nothing AndAlso Not ControlArguments.Contains(key))
                            pairs(name) = source(name)
                        Next
                    Next
                    MailServer.SaveValues(fileName, pairs)
                Case "GET-CONTACT"
                    Dim mailboxes As IEnumerable(Of String) = Directory.GetDirectories(Path.Combine(MailServer.Folder(), CStr(context.Session("AUTH_ACCOUNT")))).Select(Function(folder) Path.GetFileName(folder))
                    If request("ID") <> "" Then mailboxes = mailboxes.Where(Function(mailbox) "[" & mailbox & "]" = request("ID"))
                    context.Response.Write(json.Serialize(mailboxes.Select(Function(mailbox) MailServer.ReadValues(Path.Combine(CStr(context.Session("AUTH_ACCOUNT")), mailbox, "contact.txt"))).Where(Function(contact) contact.Count > 0).ToArray()))
                Case "UPLOAD-FILE"
                    Dim upload As HttpPostedFile = request.Files("file")
                    Dim name As String = Path.GetFileName(upload.FileName)
                    Directory.CreateDirectory(Path.Combine(MailServer.Folder(), mailboxFolder, "files"))
                    upload.SaveAs(Path.Combine(MailServer.Folder(), mailboxFolder, "files", name))
                    MailServer.AddToList(Path.Combine(mailboxFolder, "files.txt"), name)
                    context.Response.Write(name)
                Case "IMPORT"
                    Dim arguments As String = String.Join("&", request.Form.AllKeys.Where(Function(key) Not ControlArguments.Contains(key)).Select(Function(key) key & "=" & request.Form(key)))
                    MailServer.WriteList(Path.Combine(mailboxFolder, "imports.txt"), MailServer.ReadList(Path.Combine(mailboxFolder, "imports.txt")).Concat({DateTime.Now.ToString("yyyy-MM-dd HH:mm") & " " & arguments}))
                Case Else
                    Refuse(context, 400, "Unknown command.")
            End Select
        End Sub

        ''' <summary>The mailbox's file of that list or values name; a name with other than letters, digits, - and _ is refused.</summary>
        Private Shared Function MailboxFile(mailboxFolder As String, name As String) As String
            If name Is Nothing OrElse Not Regex.IsMatch(name, "^[A-Za-z0-9_-]+$") Then Throw New HttpException(400, "Not a list or file name.")
            Return Path.Combine(mailboxFolder, name & ".txt")
        End Function

        Private Shared Sub Refuse(context As HttpContext, status As Integer, message As String)
            context.Response.StatusCode = status
            context.Response.Write(message)
        End Sub

    End Class
End Namespace
