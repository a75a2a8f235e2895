' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarStyleItem: the style item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarStyleItem
        Inherits ChartToolBarItem
    End Class
End Namespace
