Namespace CylaTia.WebMail
    Public Module Configuration

        Public Enum EditorSelection
            None
        End Enum

        Public Function Editor_ScriptIncludes(editor As EditorSelection, applicationPath As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function Editor_GetValue(editor As EditorSelection, variable As String, elementId As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function Editor_SetValue(editor As EditorSelection, value As String, unused As String, elementId As String) As String
            Throw New NotImplementedException()
        End Function

    End Module
End Namespace
