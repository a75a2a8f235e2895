' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCellMovingEventArgs: the current cell about to move to RowIndex/ColIndex; cancelling keeps it.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrentCellMovingEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer

        Public Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class
End Namespace
