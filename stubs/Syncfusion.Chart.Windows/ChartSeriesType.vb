' Stands in for Syncfusion.Windows.Forms.Chart.ChartSeriesType: how a series is drawn.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartSeriesType
        Line
        Spline
        Scatter
        Column
    End Enum
End Namespace
