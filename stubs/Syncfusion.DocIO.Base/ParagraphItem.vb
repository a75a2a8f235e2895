' Stand-in for Syncfusion.DocIO.DLS.ParagraphItem: the base of what a paragraph holds (text, fields, breaks).
Namespace Syncfusion.DocIO.DLS
    Public MustInherit Class ParagraphItem
        Inherits Entity

        Public Property CharacterFormat As New WCharacterFormat()

        Public Overrides Function Clone() As Entity
            Dim c = CType(MyBase.Clone(), ParagraphItem)
            c.CharacterFormat = CharacterFormat.Clone()
            Return c
        End Function

        Public ReadOnly Property OwnerParagraph As WParagraph
            Get
                Return TryCast(Owner, WParagraph)
            End Get
        End Property
    End Class
End Namespace
