' Stands in for Charting.MarkerStyle: the marker drawn at a data point.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum MarkerStyle
        None
        Square
        Circle
        Diamond
        Triangle
        Cross
        Star4
        Star5
        Star6
        Star10
    End Enum
End Namespace
