' Stands in for Charting.Legend: the list of series (or pie points) with their colours.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property Docking As Docking = Docking.Right
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0F)
        Public Property IsTextAutoFit As Boolean = True
    End Class
End Namespace
