' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfoList: a list of cell ranges.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfoList
        Inherits List(Of GridRangeInfo)
    End Class
End Namespace
