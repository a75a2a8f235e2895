' Stands in for Syncfusion.Windows.Forms.Chart.ChartTextOrientation: where a point's text sits around the point.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartTextOrientation
        Up
        Down
        Left
        Right
        UpLeft
        UpRight
        DownLeft
        DownRight
        Center
        Horizontal
    End Enum
End Namespace
