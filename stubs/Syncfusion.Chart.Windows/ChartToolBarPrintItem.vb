' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarPrintItem: the print item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarPrintItem
        Inherits ChartToolBarItem
    End Class
End Namespace
