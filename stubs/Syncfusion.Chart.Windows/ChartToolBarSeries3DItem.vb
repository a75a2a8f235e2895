' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarSeries3DItem: the 3D item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarSeries3DItem
        Inherits ChartToolBarItem
    End Class
End Namespace
