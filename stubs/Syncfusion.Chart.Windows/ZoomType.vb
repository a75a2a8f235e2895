' Stands in for Syncfusion.Windows.Forms.Chart.ZoomType: how the chart zooms.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ZoomType
        None
        Center
        ZoomToActual
        ZoomXY
    End Enum
End Namespace
