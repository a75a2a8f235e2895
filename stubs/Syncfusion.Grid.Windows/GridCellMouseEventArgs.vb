' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellMouseEventArgs: the mouse over a cell (1-based row and column).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellMouseEventArgs
        Inherits EventArgs

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer

        Public Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub

        ' Set by a handler to stop the grid's own handling of the click.
        Public Property Cancel As Boolean
    End Class
End Namespace
