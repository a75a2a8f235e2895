' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInsertedEventArgs: rows (or columns) inserted in a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRangeInsertedEventArgs
        Inherits EventArgs

        Public ReadOnly Property From As Integer
        Public ReadOnly Property Count As Integer

        Public Sub New(from As Integer, count As Integer)
            Me.From = from
            Me.Count = count
        End Sub
    End Class
End Namespace
