Namespace CylaTia.Administration
    Public Module modConfig

        Public Function GetProductVersion(hostName As String) As Integer
            Throw New NotImplementedException()
        End Function

    End Module
End Namespace
