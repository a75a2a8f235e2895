' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeType: what a range covers, numbered as GridRangeInfoType.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridRangeType
        Empty
        Cells
        Rows
        Cols
        Table
    End Enum
End Namespace
