' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarSplitter: the separator item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarSplitter
        Inherits ChartToolBarItem
    End Class
End Namespace
