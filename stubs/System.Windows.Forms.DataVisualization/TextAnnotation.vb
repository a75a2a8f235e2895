' Stands in for Charting.TextAnnotation: a text written over the chart.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class TextAnnotation
        Inherits Annotation
    End Class
End Namespace
