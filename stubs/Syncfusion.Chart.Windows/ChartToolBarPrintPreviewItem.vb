' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarPrintPreviewItem: the print-preview item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarPrintPreviewItem
        Inherits ChartToolBarItem
    End Class
End Namespace
