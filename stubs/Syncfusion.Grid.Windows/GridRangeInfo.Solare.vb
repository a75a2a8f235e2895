' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfo (continued): a range of whole rows
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfo
        Public Shared Function Rows(first As Integer, last As Integer) As GridRangeInfo
            Return New GridRangeInfo(GridRangeInfoType.Rows, first, 0, last, Integer.MaxValue)
        End Function
    End Class
End Namespace
