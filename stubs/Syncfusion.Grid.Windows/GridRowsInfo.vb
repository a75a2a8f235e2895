' Stand-in for Syncfusion.Windows.Forms.Grid.GridRowsInfo: the header and frozen rows of a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRowsInfo
        Public Property HeaderCount As Integer
        Public Property FrozenCount As Integer
    End Class
End Namespace
