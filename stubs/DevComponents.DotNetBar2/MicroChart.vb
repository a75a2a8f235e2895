' Stand-in for DevComponents.DotNetBar.MicroChart: a small chart control drawing its data points as columns (or a line).
Namespace DevComponents.DotNetBar
    Public Class MicroChart
        Inherits System.Windows.Forms.Control

        Public ReadOnly Property DataPoints As New List(Of Double)
        Public Property ChartType As eMicroChartType = eMicroChartType.Line
        Public Property Style As eDotNetBarStyle
        Public Property FocusCuesEnabled As Boolean
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property ColumnChartStyle As New MicroChartColumnStyle

        Public Sub New()
            SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw Or System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            If DataPoints.Count = 0 OrElse Width < 2 OrElse Height < 2 Then Return
            Dim max = System.Math.Max(0, DataPoints.Max()), min = System.Math.Min(0, DataPoints.Min())
            Dim range = If(max - min = 0, 1, max - min)
            Dim zeroY = CSng(Height - 1 - (0 - min) / range * (Height - 1))
            Dim w = CSng(Width) / DataPoints.Count
            If ChartType = eMicroChartType.Line Then
                Dim pts = DataPoints.Select(Function(v, i) New System.Drawing.PointF(i * w + w / 2, CSng(Height - 1 - (v - min) / range * (Height - 1)))).ToArray()
                If pts.Length > 1 Then e.Graphics.DrawLines(System.Drawing.Pens.SteelBlue, pts)
                Return
            End If
            For i = 0 To DataPoints.Count - 1
                Dim y = CSng(Height - 1 - (DataPoints(i) - min) / range * (Height - 1))
                Using b As New System.Drawing.SolidBrush(If(DataPoints(i) >= 0, ColumnChartStyle.PositiveBarColor, ColumnChartStyle.NegativeBarColor))
                    e.Graphics.FillRectangle(b, i * w + 1, System.Math.Min(y, zeroY), System.Math.Max(1, w - 2), System.Math.Abs(zeroY - y))
                End Using
            Next
        End Sub
    End Class
End Namespace
