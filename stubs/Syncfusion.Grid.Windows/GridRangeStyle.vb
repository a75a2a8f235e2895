' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeStyle: a style the designer gives to a range of cells.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRangeStyle
        Public Property Range As GridRangeInfo
        Public Property StyleInfo As New GridStyleInfo
    End Class
End Namespace
