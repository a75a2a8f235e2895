' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell: the current cell of a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrentCell
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer

        Public ReadOnly Property RangeInfo As GridRangeInfo
            Get
                Return GridRangeInfo.Cell(RowIndex, ColIndex)
            End Get
        End Property

        Public Function MoveTo(range As GridRangeInfo) As Boolean
            Return MoveTo(range.Top, range.Left)
        End Function

        Public Function MoveTo(rowIndex As Integer, colIndex As Integer) As Boolean
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
            Return True
        End Function
    End Class
End Namespace
