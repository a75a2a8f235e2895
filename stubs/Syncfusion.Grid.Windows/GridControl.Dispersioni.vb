' Stand-in for Syncfusion's GridControl (continued): scrolls the grid so that a row is the first shown; the cell under a
' point as the grid interface asks it (allowOutOfGrid is not used: a point off the cells gives -1, -1).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Sub SetTopRow(row As Integer)
            TopRowIndex = row
        End Sub

        Public Function PointToRowCol(pt As System.Drawing.Point, ByRef rowIndex As Integer, ByRef colIndex As Integer, allowOutOfGrid As Integer) As Boolean Implements GridControlBase.PointToRowCol
            Return PointToRowCol(pt, rowIndex, colIndex)
        End Function
    End Class
End Namespace
