' Stands in for Syncfusion.Windows.Forms.Chart.ChartAlignment: alignment of the legend along its side.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartAlignment
        Near
        Center
        Far
    End Enum
End Namespace
