Namespace CylaTia.SessionValidation
    ''' <summary>The shape a request argument must have to be taken.</summary>
    Public Enum ArgumentShape
        ''' <summary>Any value.</summary>
        None
    End Enum
End Namespace
