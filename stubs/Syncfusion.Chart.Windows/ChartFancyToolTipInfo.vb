' Stands in for the tool-tip settings of a Syncfusion chart series (ChartSeries.FancyToolTip).
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartFancyToolTipInfo
        Public Property ResizeInsideSymbol As Boolean
    End Class
End Namespace
