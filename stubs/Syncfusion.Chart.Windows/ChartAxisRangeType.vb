' Stands in for Syncfusion.Windows.Forms.Chart.ChartAxisRangeType: whether an axis fits its data or keeps the range set.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartAxisRangeType
        Auto
        [Set]
    End Enum
End Namespace
