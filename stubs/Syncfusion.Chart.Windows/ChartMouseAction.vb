' Stands in for Syncfusion.Windows.Forms.Chart.ChartMouseAction: what dragging the mouse on the chart does.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartMouseAction
        None
        Zooming
        Panning
    End Enum
End Namespace
