' Stand-in for Syncfusion.Windows.Forms.Grid.GridRowColHiddenCollection: which rows or columns are hidden; a change is shown by the grid at once.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRowColHiddenCollection
        Private ReadOnly hidden As New HashSet(Of Integer)
        Friend Event Cambiato As EventHandler

        Default Public Property Item(index As Integer) As Boolean
            Get
                Return hidden.Contains(index)
            End Get
            Set(value As Boolean)
                If If(value, hidden.Add(index), hidden.Remove(index)) Then RaiseEvent Cambiato(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub SetRange(first As Integer, last As Integer, hide As Boolean)
            For i As Integer = first To last
                Item(i) = hide
            Next
        End Sub

        Public Function GetRange(first As Integer, last As Integer) As Boolean()
            Return Enumerable.Range(first, last - first + 1).Select(Function(i) Item(i)).ToArray()
        End Function
    End Class
End Namespace
