' Stands in for Charting.Annotation: a mark drawn over a chart, placed in axis values (AxisX/AxisY set) or in percent of the chart.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class Annotation
        Inherits ChartNamedElement
        Public Property AxisX As Axis
        Public Property AxisY As Axis
        Public Property X As Double = Double.NaN
        Public Property Y As Double = Double.NaN
        Public Property Width As Double = Double.NaN
        Public Property Height As Double = Double.NaN
        Public Property IsSizeAlwaysRelative As Boolean = True
        Public Property ClipToChartArea As String = "NotSet"
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Text As String = ""
        Public Property ToolTip As String = ""
        Public Property ForeColor As Color = Color.Black
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0F)
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property AnchorAlignment As ContentAlignment = ContentAlignment.BottomCenter
    End Class
End Namespace
