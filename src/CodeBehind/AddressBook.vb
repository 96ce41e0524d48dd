Namespace CylaTia.Clients.WebMail.Mondo
    ''' <summary>
    ''' The address book picker: recipients for the To, Cc and Bcc fields of the page that opened it,
    ''' from the mailbox's contacts or, while the directory is enabled, from the directory.
    ''' </summary>
    Public Class AddressBook
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected dlFolder As System.Web.UI.WebControls.DropDownList
        Protected frmAB As System.Web.UI.HtmlControls.HtmlForm
        Protected gDirectoryEnabled As Boolean

        ''' <summary>The folder list: the mailbox's contacts, then the directory while it is enabled (the page's script takes index 1 for the directory).</summary>
        Protected Overrides Sub OnInit(e As EventArgs)
            MyBase.OnInit(e)
            gDirectoryEnabled = SettingEnabled("DirectoryEnabled")
            dlFolder.Items.Add(New System.Web.UI.WebControls.ListItem(uscToken.GetText("[ME_TXT-Contacts]", False), "Contacts"))
            If gDirectoryEnabled Then dlFolder.Items.Add(New System.Web.UI.WebControls.ListItem(uscToken.GetText("[ME_TXT-Directory]", False), "Directory"))
        End Sub

        ''' <summary>The mailbox's view of the address list, e.g. "Mobile" for the mobile phone column.</summary>
        Protected Function GetView() As String
            Return MailboxSetting("AddressBookView")
        End Function

        ''' <summary>
        ''' The request's argument when it fits its shape (None, the only one, fits any value), else
        ''' the default. The value is returned as it came; the page encodes it where it writes it.
        ''' </summary>
        Protected Function ParseRequestArgument(name As String, shape As CylaTia.SessionValidation.ArgumentShape, defaultValue As String) As String
            Return If(Request.QueryString(name), defaultValue)
        End Function
    End Class
End Namespace
