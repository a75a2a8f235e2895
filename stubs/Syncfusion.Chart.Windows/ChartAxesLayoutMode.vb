' Stands in for Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode: how several axes share the plot area.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartAxesLayoutMode
        SideBySide
        Stacking
    End Enum
End Namespace
