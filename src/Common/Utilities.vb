Namespace CylaTia.Web
    Public Module Utilities

        ''' <summary>
        ''' Whether the page shows under the summary's toolbar: asked by the request's argument
        ''' SummaryToolBar (1 or 0) and kept in the session for the session's later requests.
        ''' </summary>
        Public Function UseSummaryToolBar(request As HttpRequest, session As System.Web.SessionState.HttpSessionState) As Boolean
            If request.QueryString("SummaryToolBar") IsNot Nothing Then session("SummaryToolBar") = (request.QueryString("SummaryToolBar") = "1")
            Return CBool(session("SummaryToolBar"))
        End Function

    End Module
End Namespace
