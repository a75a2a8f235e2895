' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs: the row and column of a clicked cell (model coordinates).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer

        Public Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class
End Namespace
