' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarSaveItem: the save item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarSaveItem
        Inherits ChartToolBarItem
    End Class
End Namespace
