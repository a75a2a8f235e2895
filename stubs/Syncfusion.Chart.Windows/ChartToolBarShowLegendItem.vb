' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarShowLegendItem: the show-legend item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarShowLegendItem
        Inherits ChartToolBarItem
    End Class
End Namespace
