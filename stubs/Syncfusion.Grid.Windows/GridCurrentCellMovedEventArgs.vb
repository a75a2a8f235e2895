' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCellMovedEventArgs: the current cell has moved.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrentCellMovedEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer

        Public Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class
End Namespace
