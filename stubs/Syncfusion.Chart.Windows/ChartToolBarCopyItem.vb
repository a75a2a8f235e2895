' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarCopyItem: the copy-to-clipboard item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarCopyItem
        Inherits ChartToolBarItem
    End Class
End Namespace
