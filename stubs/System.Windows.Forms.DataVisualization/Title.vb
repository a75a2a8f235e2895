' Stands in for Charting.Title: a text written at an edge of the chart.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0F)
        Public Property ForeColor As Color = Color.Black
        Public Property Docking As Docking = Docking.Top
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
    End Class
End Namespace
