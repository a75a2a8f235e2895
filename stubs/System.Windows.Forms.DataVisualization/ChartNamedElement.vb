' Stands in for Charting.ChartNamedElement: the base of every chart element that has a name.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class ChartNamedElement
        Public Property Name As String = ""
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
End Namespace
