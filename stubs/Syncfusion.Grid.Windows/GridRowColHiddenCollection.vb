' Stand-in for Syncfusion.Windows.Forms.Grid.GridRowColHiddenCollection: which rows or columns are hidden.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRowColHiddenCollection
        Private ReadOnly hidden As New HashSet(Of Integer)

        Default Public Property Item(index As Integer) As Boolean
            Get
                Return hidden.Contains(index)
            End Get
            Set(value As Boolean)
                If value Then hidden.Add(index) Else hidden.Remove(index)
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
