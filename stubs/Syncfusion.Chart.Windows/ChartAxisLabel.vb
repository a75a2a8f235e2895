' Stands in for Syncfusion.Windows.Forms.Chart.ChartAxisLabel: a text an axis writes at a given value.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartAxisLabel
        Public Property Text As String
        Public Property Color As Color
        Public Property Font As Font
        Public Property DoubleValue As Double
        Public Property Format As String
        Public Property ValueType As ChartValueType

        Public Sub New(text As String, color As Color, font As Font, value As Double, Optional format As String = "", Optional valueType As ChartValueType = ChartValueType.Double)
            Me.Text = text : Me.Color = color : Me.Font = font : DoubleValue = value : Me.Format = format : Me.ValueType = valueType
        End Sub
    End Class
End Namespace
