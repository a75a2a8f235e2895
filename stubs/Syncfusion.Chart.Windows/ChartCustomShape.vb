' Stands in for Syncfusion.Windows.Forms.Chart.ChartCustomShape: the frame drawn around a point's text.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartCustomShape
        Square
        RoundRectangle
        Circle
    End Enum
End Namespace
