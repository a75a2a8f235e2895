' Stands in for Syncfusion.Windows.Forms.Chart.ChartCrosshairInfo: the settings of a chart's crosshair (its line and the tooltip on the axes), kept as set.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartCrosshairInfo
        Public Property Visible As Boolean
        Public Property Line As New ChartLineInfo
        Public ReadOnly Property AxisTooltip As New ChartCrosshairAxisTooltipInfo
    End Class
End Namespace
