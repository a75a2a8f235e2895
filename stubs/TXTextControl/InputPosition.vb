' Stand-in for TXTextControl.InputPosition: a place in the text (0-based character position) where input goes.
Namespace TXTextControl
    Public Class InputPosition
        Public ReadOnly Property TextPosition As Integer

        Public Sub New(textPosition As Integer)
            Me.TextPosition = textPosition
        End Sub
    End Class
End Namespace
