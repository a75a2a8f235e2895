' Stands in for Charting.HorizontalLineAnnotation: a horizontal line over the chart at an axis value.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class HorizontalLineAnnotation
        Inherits LineAnnotation
    End Class
End Namespace
