' Stand-in for TXTextControl.TextCharCollection: the characters of the document, found by position or point.
Namespace TXTextControl
    Public Class TextCharCollection
        Private ReadOnly owner As TextControl

        Friend Sub New(tc As TextControl)
            owner = tc
        End Sub

        ''' <summary>The character under the point (client coordinates); the nearest one when the point is between characters.</summary>
        Public Function GetItem(location As System.Drawing.Point, nearest As Boolean) As TextChar
            Dim i = owner.GetCharIndexFromPosition(location)
            Return New TextChar(i, If(i < owner.TextLength, owner.Text(i), ChrW(0)))
        End Function

        Public Function GetItem(number As Integer) As TextChar
            Return New TextChar(number, If(number < owner.TextLength, owner.Text(number), ChrW(0)))
        End Function
    End Class
End Namespace
