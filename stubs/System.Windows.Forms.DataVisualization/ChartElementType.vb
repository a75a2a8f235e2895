' Stands in for Charting.ChartElementType: the kind of chart element found by Chart.HitTest.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum ChartElementType
        [Nothing]
        Title
        PlottingArea
        Axis
        TickMarks
        Gridlines
        StripLines
        AxisLabelImage
        AxisLabels
        AxisTitle
        ScrollBarThumbTracker
        ScrollBarSmallDecrement
        ScrollBarSmallIncrement
        ScrollBarLargeDecrement
        ScrollBarLargeIncrement
        ScrollBarZoomReset
        DataPoint
        DataPointLabel
        LegendArea
        LegendTitle
        LegendHeader
        LegendItem
        Annotation
    End Enum
End Namespace
