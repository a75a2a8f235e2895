' Stand-in for TXTextControl.HeaderFooter (pictures): the pictures placed in a header or footer, kept with it.
Namespace TXTextControl
    Partial Public Class HeaderFooter
        Private _images As ImageCollection

        Public ReadOnly Property Images As ImageCollection
            Get
                If _images Is Nothing Then _images = New ImageCollection(Me)
                Return _images
            End Get
        End Property
    End Class
End Namespace
