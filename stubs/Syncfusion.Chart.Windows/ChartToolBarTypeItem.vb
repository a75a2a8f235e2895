' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarTypeItem: the series-type item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarTypeItem
        Inherits ChartToolBarItem
    End Class
End Namespace
