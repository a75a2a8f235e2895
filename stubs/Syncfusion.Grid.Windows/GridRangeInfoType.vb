' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfoType: what a range covers.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridRangeInfoType
        Empty
        Cells
        Rows
        Cols
        Table
    End Enum
End Namespace
