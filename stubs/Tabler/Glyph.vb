' Stand-in for the Tabler icon font's glyph names (Tabler.Glyph): only the names the program's buttons use,
' as strings (the buttons store a glyph as a String). No icon font ships here.
Namespace Tabler
    Public NotInheritable Class Glyph
        Private Sub New()
        End Sub

        Public Const Cross As String = "Cross"
        Public Const FileCheck As String = "FileCheck"
    End Class
End Namespace
