' Stand-in for TXTextControl.TextChar: one character of the text and its position.
Namespace TXTextControl
    Public Class TextChar
        ''' <summary>0-based position.</summary>
        Public ReadOnly Property Number As Integer
        Public ReadOnly Property [Char] As Char

        Friend Sub New(number As Integer, c As Char)
            Me.Number = number
            Me.Char = c
        End Sub
    End Class
End Namespace
