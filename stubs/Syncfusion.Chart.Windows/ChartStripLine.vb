' Stands in for Syncfusion.Windows.Forms.Chart.ChartStripLine: a band across the plot between two axis values.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartStripLine
        Public Property Start As Double
        Public Property [End] As Double
        Public Property FixedWidth As Double
        Public Property Interior As New Syncfusion.Drawing.BrushInfo(Color.FromArgb(60, Color.Gray))
    End Class
End Namespace
