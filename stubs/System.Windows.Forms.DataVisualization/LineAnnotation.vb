' Stands in for Charting.LineAnnotation: a straight line over the chart.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class LineAnnotation
        Inherits Annotation
        Public Property IsInfinitive As Boolean
    End Class
End Namespace
