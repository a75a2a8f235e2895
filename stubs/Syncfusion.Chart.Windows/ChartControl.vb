' Stands in for Syncfusion.Windows.Forms.Chart.ChartControl: a control that keeps its series and draws them (lines, splines, points, columns) on two axes with GDI+.
Imports System.Drawing.Drawing2D
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartControl
        Inherits Control

        Private Shared ReadOnly Palette As Color() = {Color.FromArgb(65, 105, 225), Color.FromArgb(220, 20, 60), Color.FromArgb(50, 160, 50), Color.FromArgb(255, 140, 0),
            Color.FromArgb(138, 43, 226), Color.FromArgb(0, 160, 160), Color.FromArgb(160, 82, 45), Color.FromArgb(105, 105, 105)}

        Public ReadOnly Property Series As ChartSeriesCollection
        Public ReadOnly Property PrimaryXAxis As New ChartAxis
        Public ReadOnly Property PrimaryYAxis As New ChartAxis With {.IsVertical = True}
        Public ReadOnly Property Title As New ChartTitle
        Public ReadOnly Property Legend As New ChartLegend
        Public ReadOnly Property ChartArea As New ChartArea
        Public ReadOnly Property BorderAppearance As New ChartBorderAppearance
        Public Property ShowLegend As Boolean = True
        Public Property AddRandomSeries As Boolean
        Public Property DataSourceName As String = ""
        Public Property IsWindowLess As Boolean
        Public Property Localize As Object
        Public Property ShowScrollBars As Boolean

        Public Sub New()
            Series = New ChartSeriesCollection(Me)
            BackColor = Color.White
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary>Draws the whole chart (title, legend, axes, grid, series) into bounds.</summary>
        Friend Sub Draw(g As Graphics, bounds As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using b As New SolidBrush(BackColor) : g.FillRectangle(b, bounds) : End Using
            Dim top = bounds.Top + 8, right = bounds.Right - 12
            If Title.Visible AndAlso Title.Text <> "" Then
                Dim sz = g.MeasureString(Title.Text, Title.Font)
                Using b As New SolidBrush(Title.ForeColor) : g.DrawString(Title.Text, Title.Font, b, bounds.Left + (bounds.Width - sz.Width) / 2, top) : End Using
                top += CInt(sz.Height) + 4
            End If
            If ShowLegend AndAlso Legend.Visible AndAlso Series.Count > 0 Then right -= DrawLegend(g, right, top)
            Dim xs As New List(Of Double), ys As New List(Of Double)
            For Each s In Series
                For i = 0 To s.Points.Count - 1
                    xs.Add(PrimaryXAxis.Scale(s.Points(i).X))
                    ys.AddRange(s.Points(i).YValues.Select(AddressOf PrimaryYAxis.Scale))
                Next
            Next
            Dim rx = PrimaryXAxis.Effective(xs), ry = PrimaryYAxis.Effective(ys)
            Dim xLabelH = If(PrimaryXAxis.LabelRotate, CInt(g.MeasureString(PrimaryXAxis.Label(rx.Max) & "00", PrimaryXAxis.Font).Width), PrimaryXAxis.Font.Height + 4)
            Dim plot = Rectangle.FromLTRB(bounds.Left + 60 + If(PrimaryYAxis.Title <> "", PrimaryYAxis.TitleFont.Height, 0), top,
                                          right, bounds.Bottom - 8 - xLabelH - If(PrimaryXAxis.Title <> "", PrimaryXAxis.TitleFont.Height + 4, 0))
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            Dim px = Function(v As Double) CSng(plot.Left + (v - rx.Min) / (rx.Max - rx.Min) * plot.Width)
            Dim py = Function(v As Double) CSng(plot.Bottom - (v - ry.Min) / (ry.Max - ry.Min) * plot.Height)
            DrawAxis(g, PrimaryXAxis, rx, plot, px)
            DrawAxis(g, PrimaryYAxis, ry, plot, py)
            Dim state = g.Save()
            g.SetClip(plot)
            Dim columns = Series.Where(Function(s) s.Type = ChartSeriesType.Column).ToList()
            For n = 0 To Series.Count - 1
                DrawSeries(g, Series(n), Palette(n Mod Palette.Length), px, py, ry, columns, plot)
            Next
            g.Restore(state)
            Using p = BorderAppearance.Interior.MakePen(BorderAppearance.BaseColor)
                g.DrawRectangle(p, bounds.Left, bounds.Top, bounds.Width - 1, bounds.Height - 1)
            End Using
        End Sub

        Private Sub DrawAxis(g As Graphics, ax As ChartAxis, r As MinMaxInfo, plot As Rectangle, map As Func(Of Double, Single))
            Dim n = CInt(Math.Floor((r.Max - r.Min) / r.Interval + 0.000001))
            Using major = ax.GridLineType.MakePen(), minor = ax.MinorGridLineType.MakePen(), line = ax.LineType.MakePen(), fore As New SolidBrush(ax.ForeColor)
                For k = 0 To n
                    Dim v = r.Min + k * r.Interval, c = map(v)
                    If ax.DrawMinorGrid AndAlso ax.SmallTicksPerInterval > 0 AndAlso k < n Then
                        For m = 1 To ax.SmallTicksPerInterval
                            Dim c2 = map(v + r.Interval * m / (ax.SmallTicksPerInterval + 1))
                            If ax.IsVertical Then g.DrawLine(minor, plot.Left, c2, plot.Right, c2) Else g.DrawLine(minor, c2, plot.Top, c2, plot.Bottom)
                        Next
                    End If
                    If ax.DrawGrid Then
                        If ax.IsVertical Then g.DrawLine(major, plot.Left, c, plot.Right, c) Else g.DrawLine(major, c, plot.Top, c, plot.Bottom)
                    End If
                    Dim txt = ax.Label(v), sz = g.MeasureString(txt, ax.Font)
                    If ax.IsVertical Then
                        g.DrawString(txt, ax.Font, fore, plot.Left - sz.Width - 3, c - sz.Height / 2)
                    ElseIf ax.LabelRotate Then
                        Dim st = g.Save()
                        g.TranslateTransform(c, plot.Bottom + 3)
                        g.RotateTransform(ax.LabelRotateAngle)
                        g.DrawString(txt, ax.Font, fore, If(ax.LabelRotateAngle < 0, -sz.Width, 0), -sz.Height / 2)
                        g.Restore(st)
                    Else
                        g.DrawString(txt, ax.Font, fore, c - sz.Width / 2, plot.Bottom + 3)
                    End If
                Next
                If ax.IsVertical Then g.DrawLine(line, plot.Left, plot.Top, plot.Left, plot.Bottom) Else g.DrawLine(line, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                If ax.Title <> "" Then
                    Dim sz = g.MeasureString(ax.Title, ax.TitleFont)
                    If ax.IsVertical Then
                        Dim st = g.Save()
                        g.TranslateTransform(plot.Left - 58 - sz.Height, plot.Top + (plot.Height + sz.Width) / 2)
                        g.RotateTransform(-90)
                        g.DrawString(ax.Title, ax.TitleFont, fore, 0, 0)
                        g.Restore(st)
                    Else
                        g.DrawString(ax.Title, ax.TitleFont, fore, plot.Left + (plot.Width - sz.Width) / 2, Height - sz.Height - 4)
                    End If
                End If
            End Using
        End Sub

        Private Sub DrawSeries(g As Graphics, s As ChartSeries, auto As Color, px As Func(Of Double, Single), py As Func(Of Double, Single), ry As MinMaxInfo, columns As List(Of ChartSeries), plot As Rectangle)
            Dim baseColor = If(s.Style.Interior IsNot Nothing, s.Style.Interior.BackColor, auto)
            Dim pts As New List(Of PointF)
            For i = 0 To s.Points.Count - 1
                Dim y = PrimaryYAxis.Scale(s.Points(i).YValues.FirstOrDefault())
                Dim x = PrimaryXAxis.Scale(s.Points(i).X)
                If Not Double.IsNaN(x) AndAlso Not Double.IsNaN(y) Then pts.Add(New PointF(px(x), py(y)))
            Next
            Select Case s.Type
                Case ChartSeriesType.Column
                    Dim slot = CSng(plot.Width / Math.Max(1, s.Points.Count) * 0.8 / Math.Max(1, columns.Count))
                    Dim y0 = py(Math.Max(ry.Min, Math.Min(ry.Max, 0)))
                    For i = 0 To pts.Count - 1
                        Using b As New SolidBrush(ColorOf(s, i, baseColor))
                            Dim x0 = pts(i).X - slot * columns.Count / 2 + slot * columns.IndexOf(s)
                            g.FillRectangle(b, x0, Math.Min(pts(i).Y, y0), slot, Math.Abs(y0 - pts(i).Y))
                        End Using
                    Next
                Case ChartSeriesType.Scatter
                    For i = 0 To pts.Count - 1
                        Using b As New SolidBrush(ColorOf(s, i, baseColor)) : g.FillEllipse(b, pts(i).X - 4, pts(i).Y - 4, 8, 8) : End Using
                    Next
                Case ChartSeriesType.Spline
                    If pts.Count > 1 Then
                        Using p = PenOf(s, 0, baseColor) : g.DrawCurve(p, pts.ToArray()) : End Using
                    End If
                Case Else
                    For i = 0 To pts.Count - 2
                        Using p = PenOf(s, i, baseColor) : g.DrawLine(p, pts(i), pts(i + 1)) : End Using
                    Next
            End Select
        End Sub

        Private Shared Function ColorOf(s As ChartSeries, i As Integer, baseColor As Color) As Color
            Dim st = s.PointStyle(i)
            Return If(st?.Interior IsNot Nothing, st.Interior.BackColor, baseColor)
        End Function

        Private Shared Function PenOf(s As ChartSeries, i As Integer, baseColor As Color) As Pen
            Dim st = If(s.PointStyle(i), s.Style)
            Return New Pen(ColorOf(s, i, baseColor), Math.Max(1, st.Border.Width)) With {.DashStyle = st.Border.DashStyle}
        End Function

        ''' <summary>Draws a swatch and the text of each series down the right side; returns the width taken.</summary>
        Private Function DrawLegend(g As Graphics, right As Integer, top As Integer) As Integer
            Dim w = CInt(Series.Max(Function(s) g.MeasureString(If(s.Text <> "", s.Text, s.Name), Font).Width)) + 24
            For n = 0 To Series.Count - 1
                Dim s = Series(n), y = top + n * (Font.Height + 4)
                Dim c = If(s.Style.Interior IsNot Nothing, s.Style.Interior.BackColor, Palette(n Mod Palette.Length))
                Using b As New SolidBrush(c) : g.FillRectangle(b, right - w, y + 2, 12, Font.Height - 4) : End Using
                Using b As New SolidBrush(ForeColor) : g.DrawString(If(s.Text <> "", s.Text, s.Name), Font, b, right - w + 16, y) : End Using
            Next
            Return w + 8
        End Function
    End Class
End Namespace
