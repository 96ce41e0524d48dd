Namespace CylaTia
    Public Module WebRequest

        Public Function GetFacebookLibrary(account As String, unused As String) As String
            Throw New NotImplementedException()
        End Function

    End Module

    Public Module StoreUtilities

        Public Function GetAccountFromHostName(hostName As String) As String
            Throw New NotImplementedException()
        End Function

    End Module
End Namespace
