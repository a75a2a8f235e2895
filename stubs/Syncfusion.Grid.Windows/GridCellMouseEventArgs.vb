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
    End Class
End Namespace
