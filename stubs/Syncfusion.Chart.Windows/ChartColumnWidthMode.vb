' Stands in for Syncfusion.Windows.Forms.Chart.ChartColumnWidthMode: how column widths are chosen.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartColumnWidthMode
        DefaultWidthMode
        FixedWidthMode
    End Enum
End Namespace
