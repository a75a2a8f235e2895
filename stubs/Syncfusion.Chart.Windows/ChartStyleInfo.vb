' Stands in for Syncfusion.Windows.Forms.Chart.ChartStyleInfo: the look of a series or of one point (border, fill).
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartStyleInfo
        Public Property Border As New ChartLineInfo With {.ForeColor = Color.Empty}
        Public Property Interior As Syncfusion.Drawing.BrushInfo
    End Class
End Namespace
