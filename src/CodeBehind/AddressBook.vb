Namespace CylaTia.Clients.WebMail.Mondo
    Public Class AddressBook
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected dlFolder As System.Web.UI.WebControls.DropDownList
        Protected frmAB As System.Web.UI.HtmlControls.HtmlForm
        Protected gDirectoryEnabled As Boolean

        Protected Function GetView() As String
            Throw New NotImplementedException()
        End Function

        Protected Function ParseRequestArgument(name As String, shape As CylaTia.SessionValidation.ArgumentShape, defaultValue As String) As String
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
