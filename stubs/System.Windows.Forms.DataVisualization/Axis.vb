' Stands in for Charting.Axis: one axis of a chart area, its scale (Minimum/Maximum NaN and Interval 0 = from the data), title, labels and grid.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class Axis
        Inherits ChartNamedElement
        Public Property Enabled As AxisEnabled = AxisEnabled.Auto
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property Title As String = ""
        Public Property TitleFont As Font = New Font("Microsoft Sans Serif", 8.0F)
        Public Property LabelStyle As New LabelStyle()
        Public Property MajorGrid As New Grid()
        Public Property MinorGrid As New Grid() With {.Enabled = False}
        Public Property MajorTickMark As New TickMark()
        Public Property MinorTickMark As New TickMark() With {.Enabled = False}
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property IsLogarithmic As Boolean
        Public Property IsStartedFromZero As Boolean = True
        Public Property IsLabelAutoFit As Boolean = True

        Friend ReadOnly LogarithmBase As Double = 10.0

        ' The scale and the pixels the axis spans at the last drawing (set by the chart when it draws).
        Friend ScaleMin As Double = 0
        Friend ScaleMax As Double = 1
        Friend PixelFrom As Single
        Friend PixelTo As Single = 1

        Friend Function ValueToPixelPosition(value As Double) As Double
            Dim v = If(IsLogarithmic, Math.Log(Math.Max(value, Double.Epsilon), LogarithmBase), value)
            If ScaleMax = ScaleMin Then Return PixelFrom
            Return PixelFrom + (v - ScaleMin) / (ScaleMax - ScaleMin) * (PixelTo - PixelFrom)
        End Function

        Public Function PixelPositionToValue(position As Double) As Double
            If PixelTo = PixelFrom Then Return ScaleMin
            Dim v = ScaleMin + (position - PixelFrom) / (PixelTo - PixelFrom) * (ScaleMax - ScaleMin)
            Return If(IsLogarithmic, Math.Pow(LogarithmBase, v), v)
        End Function
    End Class
End Namespace
