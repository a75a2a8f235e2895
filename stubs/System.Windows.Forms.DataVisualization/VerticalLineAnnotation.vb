' Stands in for Charting.VerticalLineAnnotation: a vertical line over the chart at an axis value.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class VerticalLineAnnotation
        Inherits LineAnnotation
    End Class
End Namespace
