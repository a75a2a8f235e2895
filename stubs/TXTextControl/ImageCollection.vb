' Stand-in for TXTextControl.ImageCollection: the pictures of the document.
Namespace TXTextControl
    Public Class ImageCollection
        Implements IEnumerable

        Private ReadOnly owner As TextControl
        ''' <summary>The pictures of a header/footer, which are kept apart from the text's.</summary>
        Private ReadOnly own As List(Of Image)

        Friend Sub New(tc As TextControl)
            owner = tc
        End Sub

        Friend Sub New(hf As HeaderFooter)
            own = New List(Of Image)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return If(own, owner.ImageList).Count
            End Get
        End Property

        ''' <summary>Places the picture at the text position (0-based; a negative one means the caret).</summary>
        Public Function Add(image As Image, textPosition As Integer) As Boolean
            owner.InsertImage(image, If(textPosition < 0, owner.SelectionStart, System.Math.Min(textPosition, owner.TextLength)))
            Return True
        End Function

        ''' <summary>Places the picture at the text position, aligned; in a header/footer it is kept with it.</summary>
        Public Function Add(image As Image, alignment As HorizontalAlignment, textPosition As Integer, insertionMode As ImageInsertionMode) As Boolean
            If own Is Nothing Then Return Add(image, textPosition)
            own.Add(image)
            Return True
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return If(own, owner.ImageList).GetEnumerator()
        End Function
    End Class
End Namespace
