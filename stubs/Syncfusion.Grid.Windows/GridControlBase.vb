' Stand-in for Syncfusion.Windows.Forms.Grid.GridControlBase: what the grids share (the current cell); GridControl is one.
Namespace Syncfusion.Windows.Forms.Grid
    Public Interface GridControlBase
        ReadOnly Property CurrentCell As GridCurrentCell
        Function PointToRowCol(pt As System.Drawing.Point, ByRef rowIndex As Integer, ByRef colIndex As Integer, allowOutOfGrid As Integer) As Boolean
    End Interface
End Namespace
