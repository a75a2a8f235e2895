' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellButtonClickedEventArgs: a click on the button of a grid cell (row and column counted with the headers as 0).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellButtonClickedEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer

        Public Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class
End Namespace
