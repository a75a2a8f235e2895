' Stands in for Syncfusion.Windows.Forms.Chart.ChartLegend: where the legend of the series goes and whether it shows.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartLegend
        Public Property Location As Point
        Public Property Visible As Boolean = True
    End Class
End Namespace
