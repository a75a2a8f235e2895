' Stand-in for TXTextControl.ImageCollection: the pictures of the document.
Namespace TXTextControl
    Public Class ImageCollection
        Implements IEnumerable

        Private ReadOnly owner As TextControl

        Friend Sub New(tc As TextControl)
            owner = tc
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return owner.ImageList.Count
            End Get
        End Property

        ''' <summary>Places the picture at the text position (0-based; a negative one means the caret).</summary>
        Public Function Add(image As Image, textPosition As Integer) As Boolean
            owner.InsertImage(image, If(textPosition < 0, owner.SelectionStart, System.Math.Min(textPosition, owner.TextLength)))
            Return True
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return owner.ImageList.GetEnumerator()
        End Function
    End Class
End Namespace
