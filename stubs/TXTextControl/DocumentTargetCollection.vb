' Stand-in for TXTextControl.DocumentTargetCollection: the bookmarks of the document; Add places one at the caret.
Namespace TXTextControl
    Public Class DocumentTargetCollection
        Implements IEnumerable

        Private ReadOnly owner As TextControl
        Private ReadOnly lista As New List(Of DocumentTarget)

        Friend Sub New(tc As TextControl)
            owner = tc
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return lista.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As DocumentTarget
            Get
                Return lista(index)
            End Get
        End Property

        Public Function Add(target As DocumentTarget) As Boolean
            target.Owner = owner
            target.RangeStart = owner.SelectionStart
            target.RangeLength = 0
            owner.TrackItem(target)
            lista.Add(target)
            Return True
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return lista.GetEnumerator()
        End Function
    End Class
End Namespace
