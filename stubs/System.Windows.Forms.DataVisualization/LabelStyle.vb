' Stands in for Charting.LabelStyle: how an axis writes its labels.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Format As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0F)
        Public Property ForeColor As Color = Color.Black
        Public Property Angle As Integer
        Public Property Interval As Double = Double.NaN
        Public Property IntervalOffset As Double
        Public Property IsEndLabelVisible As Boolean = True
        Public Property IsStaggered As Boolean
    End Class
End Namespace
