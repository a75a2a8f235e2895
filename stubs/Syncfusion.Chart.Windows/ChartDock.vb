' Stands in for Syncfusion.Windows.Forms.Chart.ChartDock: the side of the chart the legend sits on.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartDock
        Top
        Bottom
        Left
        Right
        Floating
    End Enum
End Namespace
