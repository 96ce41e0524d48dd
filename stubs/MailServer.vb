' Stand-in for the mail server: its store and its system settings. The real server is not part of
' these files, so the store is read from plain files in the folder that the site's configuration
' names (appSettings "MailServerFolder"), on every call, so that a changed file shows on the next
' request:
'   system.txt                       name=value system settings
'   hosts.txt                        host name=post office
'   <post office>/<mailbox>/settings.txt     name=value mailbox settings
'   <post office>/<mailbox>/<list>.txt       one entry a line (addresses, contacts, activity...)
'   <post office>/<mailbox>/files/           the mailbox's uploaded files
'   <post office>/<mailbox>/folders.txt      its folders: name<TAB>unread messages
'   <post office>/<mailbox>/contact.txt      its directory contact: vCard names (FN, EMAIL...)
'   <post office>/<mailbox>/shares.txt       its shared folders: folder<TAB>mailbox<TAB>access
'                                            (1 read only, 2 full)
'   <post office>/passwords.txt              mailbox=password, out of the request servlet's
'                                            reach (it works inside a mailbox's folder only)
'   <post office>/<mailbox>/connections.txt  its connections to other mailboxes' resources:
'                                            mailbox<TAB>resource
'   <post office>/<mailbox>/contacts.txt     its contacts: group<TAB>full name<TAB>nickname<TAB>
'                                            email<TAB>business phone<TAB>mobile phone
'   <post office>/<mailbox>/usage.txt        its disk space in MB: Used=, Available=
'   <post office>/<mailbox>/appointments.txt yyyy-MM-dd HH:mm<TAB>subject; tasks.txt yyyy-MM-dd<TAB>subject
'   <post office>/<mailbox>/activity.txt     its activity log: yyyy-MM-dd HH:mm text
' A backslash or line break inside an entry or a value is stored as \\ or \n.
Imports System.IO

Namespace CylaTia.Store
    Public Module MailServer

        Public Function Folder() As String
            Dim configured As String = System.Configuration.ConfigurationManager.AppSettings("MailServerFolder")
            If System.Web.Hosting.HostingEnvironment.IsHosted Then
                Return Path.Combine(System.Web.Hosting.HostingEnvironment.ApplicationPhysicalPath, configured)
            End If
            Return configured
        End Function

        ''' <summary>The name=value pairs of a file; a missing file has none.</summary>
        Public Function ReadValues(fileName As String) As Dictionary(Of String, String)
            Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In ReadList(fileName)
                Dim separator As Integer = line.IndexOf("="c)
                If separator > 0 Then values(line.Substring(0, separator).Trim()) = line.Substring(separator + 1).Trim()
            Next
            Return values
        End Function

        ''' <summary>The non-empty lines of a file under the folder; a missing file has none.</summary>
        Public Function ReadList(fileName As String) As String()
            Dim fullName As String = Path.Combine(Folder(), fileName)
            If Not File.Exists(fullName) Then Return New String() {}
            Return File.ReadAllLines(fullName).Where(Function(line) line.Trim() <> "").Select(Function(line) Text.RegularExpressions.Regex.Replace(line, "\\(.)", Function(escape) If(escape.Groups(1).Value = "n", vbLf, escape.Groups(1).Value))).ToArray()
        End Function

        ''' <summary>Writes the entries of a list file under the folder, one a line.</summary>
        Public Sub WriteList(fileName As String, entries As IEnumerable(Of String))
            Dim fullName As String = Path.Combine(Folder(), fileName)
            Directory.CreateDirectory(Path.GetDirectoryName(fullName))
            File.WriteAllLines(fullName, entries.Select(Function(entry) entry.Replace("\", "\\").Replace(vbCrLf, vbLf).Replace(vbLf, "\n")))
        End Sub

        ''' <summary>Adds the entry to a list file under the folder, unless the list holds it.</summary>
        Public Sub AddToList(fileName As String, entry As String)
            Dim entries As String() = ReadList(fileName)
            If Not entries.Contains(entry) Then WriteList(fileName, entries.Concat({entry}))
        End Sub

        ''' <summary>Saves name=value pairs into a file; its other names keep their values.</summary>
        Public Sub SaveValues(fileName As String, pairs As IDictionary(Of String, String))
            Dim values As Dictionary(Of String, String) = ReadValues(fileName)
            For Each pair As KeyValuePair(Of String, String) In pairs
                values(pair.Key) = pair.Value
            Next
            WriteList(fileName, values.Select(Function(pair) pair.Key & "=" & pair.Value))
        End Sub

        Public Function SystemSetting(name As String) As String
            Dim value As String = Nothing
            ReadValues("system.txt").TryGetValue(name, value)
            Return If(value, "")
        End Function

        Public Function PostofficeForHost(hostName As String) As String
            Dim value As String = Nothing
            ReadValues("hosts.txt").TryGetValue(hostName, value)
            Return If(value, "")
        End Function

        Public Function MailboxSetting(postoffice As String, mailbox As String, name As String) As String
            Dim value As String = Nothing
            ReadValues(Path.Combine(postoffice, mailbox, "settings.txt")).TryGetValue(name, value)
            Return If(value, "")
        End Function

        ''' <summary>The mailbox's password; empty when it has none.</summary>
        Public Function MailboxPassword(postoffice As String, mailbox As String) As String
            Dim value As String = Nothing
            ReadValues(Path.Combine(postoffice, "passwords.txt")).TryGetValue(mailbox, value)
            Return If(value, "")
        End Function

        Public Sub SetMailboxPassword(postoffice As String, mailbox As String, password As String)
            SaveValues(Path.Combine(postoffice, "passwords.txt"), New Dictionary(Of String, String) From {{mailbox, password}})
        End Sub

        Public Function MailboxList(postoffice As String, mailbox As String, name As String) As String()
            Return ReadList(Path.Combine(postoffice, mailbox, name & ".txt"))
        End Function

    End Module
End Namespace
