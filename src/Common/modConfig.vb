Namespace CylaTia.Administration
    Public Module modConfig

        ''' <summary>
        ''' The product's major version: the part before the first dot of the mail server's
        ''' ProductVersion setting, 0 when that is empty. The stand-in holds one server, so every
        ''' host name reads the same settings.
        ''' </summary>
        Public Function GetProductVersion(hostName As String) As Integer
            Return CInt(Val(CylaTia.Store.MailServer.SystemSetting("ProductVersion").Split("."c)(0)))
        End Function

    End Module
End Namespace
