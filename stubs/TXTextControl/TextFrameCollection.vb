' Stand-in for TXTextControl.TextFrameCollection: the text frames of the document (none in the stand-in).
Namespace TXTextControl
    Public Class TextFrameCollection
        Public ReadOnly Property Count As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>The selected frame: always Nothing here.</summary>
        Public Function GetItem() As TextFrame
            Return Nothing
        End Function
    End Class
End Namespace
