' Stand-in for Syncfusion.DocIO.DLS.Style: a named style and its character format.
Namespace Syncfusion.DocIO.DLS
    Public Class Style
        Public Property Name As String
        ''' <summary>The id the style has in the .docx file.</summary>
        Public Property StyleId As String
        Public Property CharacterFormat As New WCharacterFormat()
    End Class
End Namespace
