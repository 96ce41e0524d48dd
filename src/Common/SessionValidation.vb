Namespace CylaTia.SessionValidation
    Public Enum ArgumentShape
        None
    End Enum
End Namespace
