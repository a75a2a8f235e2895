' Stands in for Syncfusion.Windows.Forms.Chart.ChartArea: the plot area's settings.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartArea
        Public Property CursorLocation As Point
        Public Property CursorReDraw As Boolean
    End Class
End Namespace
