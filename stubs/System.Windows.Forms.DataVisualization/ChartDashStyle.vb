' Stands in for Charting.ChartDashStyle: the dash style of chart lines.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum
End Namespace
