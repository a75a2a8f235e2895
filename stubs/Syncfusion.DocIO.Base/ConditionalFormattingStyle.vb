' Stand-in for Syncfusion.DocIO.DLS.ConditionalFormattingStyle: text, paragraph and cell look of one part of a table (the header row).
Namespace Syncfusion.DocIO.DLS
    Public Class ConditionalFormattingStyle
        Public Sub New(type As ConditionalFormattingType)
            ConditionalFormattingType = type
        End Sub

        Public ReadOnly Property ConditionalFormattingType As ConditionalFormattingType
        Public Property CharacterFormat As New WCharacterFormat()
        Public Property ParagraphFormat As New WParagraphFormat()
        Public Property CellProperties As New CellFormat()
    End Class
End Namespace
