' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell: the current cell of a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrentCell
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer

        Public Function MoveTo(rowIndex As Integer, colIndex As Integer) As Boolean
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
            Return True
        End Function
    End Class
End Namespace
