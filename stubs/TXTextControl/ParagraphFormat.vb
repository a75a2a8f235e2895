' Stand-in for TXTextControl.ParagraphFormat: the alignment of the paragraphs of a selection.
Namespace TXTextControl
    Public Class ParagraphFormat
        Private ReadOnly sel As Selection

        Friend Sub New(owner As Selection)
            sel = owner
        End Sub

        Public Property Alignment As HorizontalAlignment
            Get
                Return sel.GetAlignment()
            End Get
            Set(value As HorizontalAlignment)
                sel.SetAlignment(value)
            End Set
        End Property
    End Class
End Namespace
