' Stand-in for the webmail's sign-in, which is not part of these files. Requested as SignIn.ashx,
' it signs the browser in by setting the session values the pages read from its query (user,
' postoffice, skin, theme, language), with a new validation token, then redirects to ReturnUrl.
Imports System.Web

Namespace CylaTia.Stubs
    Public Class SignIn
        Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

        Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
            Get
                Return True
            End Get
        End Property

        Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
            Dim query As NameValueCollection = context.Request.QueryString
            context.Session("AUTH_USERNAME") = query("user")
            context.Session("AUTH_ACCOUNT") = query("postoffice")
            context.Session("skin") = If(query("skin"), "Default")
            context.Session("THEME") = If(query("theme"), "Light")
            context.Session("LANGUAGE") = If(query("language"), "en")
            context.Session("ME_VALIDATIONTOKEN") = Guid.NewGuid().ToString("N")
            context.Response.Redirect(If(query("ReturnUrl"), "Mondo/lang/sys/Forms/Summary.aspx"), False)
        End Sub

    End Class
End Namespace
