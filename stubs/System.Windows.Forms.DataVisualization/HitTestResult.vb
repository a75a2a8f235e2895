' Stands in for Charting.HitTestResult: what Chart.HitTest found under a pixel.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType = ChartElementType.Nothing
        Public Property ChartArea As ChartArea
    End Class
End Namespace
