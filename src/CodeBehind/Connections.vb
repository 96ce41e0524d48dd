Imports CylaTia.Store

Namespace CylaTia.Clients.WebMail.Mondo
    ''' <summary>
    ''' The mailbox's connections to other mailboxes' resources (list "connections":
    ''' mailbox<TAB>resource). Connect posts the mail user and the resource back and they are added
    ''' here; the page's script lists the connections and removes them through the request servlet.
    ''' </summary>
    Public Class Connections
        Inherits CylaTia.Clients.WebMail.WebMailPage

        Protected PageBorder_Start1 As ASP.mondo_lang_controls_uscpageborder_start_ascx
        Protected uscPageBorder_End1 As ASP.mondo_lang_controls_uscpageborder_end_ascx

        ''' <summary>
        ''' Adds the posted connection (the form's token being the session's), refusing an empty mail
        ''' user with a message, and hands the remove button's text to the page's script.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If IsPostBack AndAlso Request.Form("ME_VALIDATIONTOKEN") = CStr(Session("ME_VALIDATIONTOKEN")) Then
                Dim mailUser As String = Trim(Request.Form("txtMailUser"))
                If mailUser = "" Then
                    ClientScript.RegisterStartupScript(GetType(Connections), "Refused", "alert('" & HttpUtility.JavaScriptStringEncode(uscToken.GetText("[ME_TXT-EnterMailUser]", False)) & "');", True)
                Else
                    MailServer.AddToList(IO.Path.Combine(Postoffice, Mailbox, "connections.txt"), mailUser & vbTab & Trim(Request.Form("txtResource")))
                End If
            End If
            ClientScript.RegisterClientScriptBlock(GetType(Connections), "Remove", "var sRemove = '" & HttpUtility.JavaScriptStringEncode(uscToken.GetText("[ME_TXT-Remove]", False)) & "';", True)
        End Sub
    End Class
End Namespace
