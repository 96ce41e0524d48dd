Namespace CylaTia.Web
    Public Module Utilities

        Public Function UseSummaryToolBar(request As HttpRequest, session As System.Web.SessionState.HttpSessionState) As Boolean
            Throw New NotImplementedException()
        End Function

    End Module
End Namespace
