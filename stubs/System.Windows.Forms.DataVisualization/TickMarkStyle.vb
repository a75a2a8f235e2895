' Stands in for Charting.TickMarkStyle: where tick marks are drawn.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum TickMarkStyle
        None
        OutsideArea
        InsideArea
        AcrossAxis
    End Enum
End Namespace
