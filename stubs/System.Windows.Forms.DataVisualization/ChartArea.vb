' Stands in for Charting.ChartArea: a plotting area with its four axes (never Nothing), background, border and position.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class ChartArea
        Inherits ChartNamedElement
        Public Property AxisX As New Axis() With {.Name = "X axis", .IsStartedFromZero = False}
        Public Property AxisY As New Axis() With {.Name = "Y (Value) axis"}
        Public Property AxisX2 As New Axis() With {.Name = "Secondary X axis", .Enabled = AxisEnabled.False}
        Public Property AxisY2 As New Axis() With {.Name = "Secondary Y (Value) axis", .Enabled = AxisEnabled.False}
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.NotSet
        Public Property Position As New ElementPosition()
        Public Property InnerPlotPosition As New ElementPosition()
        Public Property IsSameFontSizeForAllAxes As Boolean

        ' The plotting rectangle at the last drawing.
        Friend PlotRect As RectangleF
    End Class
End Namespace
