' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs: a click on a grid cell (row and column counted with the headers as 0).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellClickEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer
        Public ReadOnly Property MouseEventArgs As System.Windows.Forms.MouseEventArgs

        Public Sub New(rowIndex As Integer, colIndex As Integer, mouse As System.Windows.Forms.MouseEventArgs)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
            MouseEventArgs = mouse
        End Sub
    End Class
End Namespace
