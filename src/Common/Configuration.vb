Namespace CylaTia.WebMail
    ''' <summary>
    ''' The editor the pages use for message and signature text, and the script text that loads it
    ''' and reads or sets an editor's text. An editor is named by the id of the element it sits in.
    ''' </summary>
    Public Module Configuration

        Public Enum EditorSelection
            ''' <summary>The page's own text area, inside the editor's element.</summary>
            TextArea
        End Enum

        ''' <summary>The script tags that load the editor; the page's own text area needs none.</summary>
        Public Function Editor_ScriptIncludes(editor As EditorSelection, applicationPath As String) As String
            Return ""
        End Function

        ''' <summary>A script statement that puts the text of the editor in element elementId into the variable.</summary>
        Public Function Editor_GetValue(editor As EditorSelection, variable As String, elementId As String) As String
            Return variable & " = document.querySelector('#" & elementId & " textarea').value;"
        End Function

        ''' <summary>
        ''' A script statement that sets the text of the editor in element elementId to the script
        ''' expression value, or empties it when value is "". The callers pass "" as unused.
        ''' </summary>
        Public Function Editor_SetValue(editor As EditorSelection, value As String, unused As String, elementId As String) As String
            If value = "" Then value = "''"
            Return "document.querySelector('#" & elementId & " textarea').value = " & value & ";"
        End Function

    End Module
End Namespace
