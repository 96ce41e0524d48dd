' Stand-in for the product's licence check. Its licence server is not part of these files, so
' this stand-in always refuses: every licensed feature stays off. No key or setting changes that.
Namespace CylaTia.Licensing
    Public Module Licence

        Public Function IsLicensed(feature As String) As Boolean
            Return False
        End Function

    End Module
End Namespace
