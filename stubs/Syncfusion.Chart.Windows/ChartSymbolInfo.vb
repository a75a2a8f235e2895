' Stands in for Syncfusion.Windows.Forms.Chart.ChartSymbolInfo: the marker drawn at a point (shape, colour, size, border).
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartSymbolInfo
        Public Property Shape As ChartSymbolShape = ChartSymbolShape.None
        Public Property Color As Color = Color.Empty
        Public Property Size As New Size(6, 6)
        Public Property Border As New ChartLineInfo
    End Class
End Namespace
