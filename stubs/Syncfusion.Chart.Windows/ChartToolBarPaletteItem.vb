' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarPaletteItem: the palette item of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarPaletteItem
        Inherits ChartToolBarItem
    End Class
End Namespace
