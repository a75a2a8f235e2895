' Stands in for Syncfusion.Windows.Forms.Chart.ChartLegendItem: an extra entry of the legend.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartLegendItem
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
    End Class
End Namespace
