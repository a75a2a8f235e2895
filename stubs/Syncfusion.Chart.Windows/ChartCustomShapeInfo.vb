' Stands in for Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo: the frame behind a point's text.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartCustomShapeInfo
        Public Property Type As ChartCustomShape
        Public Property Color As Color = Color.White
        Public Property Border As New ChartLineInfo
    End Class
End Namespace
