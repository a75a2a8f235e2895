' Stands in for the tooltip settings of a chart crosshair on its axes (Syncfusion ChartCrosshairInfo.AxisTooltip): border, colours, visibility, kept as set.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartCrosshairAxisTooltipInfo
        Public Property Visible As Boolean
        Public Property Border As New ChartLineInfo
        Public Property TextColor As Color
        Public Property Interior As Syncfusion.Drawing.BrushInfo
    End Class
End Namespace
