' Stands in for Charting.HitTestResult: what Chart.HitTest found under a pixel.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType = ChartElementType.Nothing
        Public Property ChartArea As ChartArea
        Public Property Axis As Axis
        Public Property Series As Series
        Public Property PointIndex As Integer = -1
        Public Property [Object] As Object
    End Class
End Namespace
