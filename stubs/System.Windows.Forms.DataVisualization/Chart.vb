' Stands in for Charting.Chart (the framework's chart control, not implemented by Mono): holds chart areas, series, legends,
' titles and annotations, draws them plainly with GDI+ (axes scaled to the data, line/point/column/area/range and pie/doughnut
' series, legend, titles) and saves that drawing as an image.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10),
            Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191), Color.FromArgb(26, 59, 105), Color.FromArgb(255, 227, 130),
            Color.FromArgb(18, 156, 221), Color.FromArgb(202, 107, 75), Color.FromArgb(0, 92, 219)}

        Public ReadOnly Property ChartAreas As New ChartNamedElementCollection(Of ChartArea)()
        Public ReadOnly Property Series As New ChartNamedElementCollection(Of Series)()
        Public ReadOnly Property Legends As New ChartNamedElementCollection(Of Legend)()
        Public ReadOnly Property Titles As New ChartNamedElementCollection(Of Title)()
        Public ReadOnly Property Annotations As New ChartNamedElementCollection(Of Annotation)()
        Public Property SuppressExceptions As Boolean

        Public Sub New()
            ChartAreas.Owner = Me : Series.Owner = Me : Legends.Owner = Me : Titles.Owner = Me : Annotations.Owner = Me
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            Size = New Size(300, 300)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Using bmp = DrawToBitmap()
                bmp.Save(imageFileName, ToImageFormat(format))
            End Using
        End Sub

        Public Sub SaveImage(imageStream As Stream, format As ChartImageFormat)
            Using bmp = DrawToBitmap()
                bmp.Save(imageStream, ToImageFormat(format))
            End Using
        End Sub

        Private Shared Function ToImageFormat(format As ChartImageFormat) As ImageFormat
            Select Case format
                Case ChartImageFormat.Jpeg : Return ImageFormat.Jpeg
                Case ChartImageFormat.Bmp : Return ImageFormat.Bmp
                Case ChartImageFormat.Tiff : Return ImageFormat.Tiff
                Case ChartImageFormat.Gif : Return ImageFormat.Gif
                Case Else : Return ImageFormat.Png
            End Select
        End Function

        Private Overloads Function DrawToBitmap() As Bitmap
            Dim bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
            Using g = Graphics.FromImage(bmp)
                Draw(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Return bmp
        End Function

        Public Function HitTest(x As Integer, y As Integer) As HitTestResult
            Dim r As New HitTestResult()
            For Each a In ChartAreas
                If a.PlotRect.Contains(x, y) Then
                    r.ChartElementType = ChartElementType.PlottingArea
                    r.ChartArea = a
                    Exit For
                End If
            Next
            Return r
        End Function

        ' ---- drawing ----

        Private Function SeriesColor(s As Series) As Color
            If Not s.Color.IsEmpty Then Return s.Color
            Return Palette(Math.Max(Series.IndexOf(s), 0) Mod Palette.Length)
        End Function

        Private Function SeriesOf(a As ChartArea) As List(Of Series)
            Dim first = ChartAreas.FirstOrDefault()
            Return Series.Where(Function(s) (s.ChartArea = a.Name OrElse ((s.ChartArea = "" OrElse ChartAreas.FindByName(s.ChartArea) Is Nothing) AndAlso a Is first))).ToList()
        End Function

        Private Shared Function IsPie(t As SeriesChartType) As Boolean
            Return t = SeriesChartType.Pie OrElse t = SeriesChartType.Doughnut
        End Function

        Private Shared Function MakePen(c As Color, width As Integer, dash As ChartDashStyle) As Pen
            Dim p As New Pen(c, Math.Max(width, 1))
            Select Case dash
                Case ChartDashStyle.Dash : p.DashStyle = DashStyle.Dash
                Case ChartDashStyle.DashDot : p.DashStyle = DashStyle.DashDot
                Case ChartDashStyle.DashDotDot : p.DashStyle = DashStyle.DashDotDot
                Case ChartDashStyle.Dot : p.DashStyle = DashStyle.Dot
            End Select
            Return p
        End Function

        Private Sub Draw(g As Graphics, bounds As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, bounds)
            End Using
            Dim rest As RectangleF = bounds
            For Each t In Titles.Where(Function(x) x.Text <> "")
                Dim sz = g.MeasureString(t.Text, t.Font, CInt(Math.Max(rest.Width, 1)))
                Dim r As RectangleF
                If t.Docking = Docking.Bottom Then
                    r = New RectangleF(rest.X, rest.Bottom - sz.Height, rest.Width, sz.Height)
                    rest.Height -= sz.Height
                Else
                    r = New RectangleF(rest.X, rest.Y, rest.Width, sz.Height)
                    rest.Y += sz.Height : rest.Height -= sz.Height
                End If
                Using br As New SolidBrush(t.ForeColor), sf As New StringFormat() With {.Alignment = StringAlignment.Center}
                    g.DrawString(t.Text, t.Font, br, r, sf)
                End Using
            Next
            Dim legend = Legends.FirstOrDefault(Function(l) l.Enabled)
            If legend IsNot Nothing Then rest = DrawLegend(g, legend, rest)
            Dim areas = ChartAreas.ToList()
            For i = 0 To areas.Count - 1
                Dim a = areas(i)
                Dim r = If(a.Position.Auto, New RectangleF(rest.X, rest.Y + rest.Height * i / areas.Count, rest.Width, rest.Height / areas.Count),
                           a.Position.ToRectangle(bounds))
                DrawArea(g, a, r)
            Next
        End Sub

        ' Writes the legend at its edge and gives back what is left for the chart areas.
        Private Function DrawLegend(g As Graphics, legend As Legend, rest As RectangleF) As RectangleF
            Dim items As New List(Of KeyValuePair(Of String, Color))()
            For Each s In Series
                If IsPie(s.ChartType) Then
                    For j = 0 To s.Points.Count - 1
                        Dim p = s.Points(j)
                        items.Add(New KeyValuePair(Of String, Color)(If(p.AxisLabel <> "", p.AxisLabel, CStr(p.XValue)), PointColor(s, p, j)))
                    Next
                Else
                    items.Add(New KeyValuePair(Of String, Color)(s.Name, SeriesColor(s)))
                End If
            Next
            If items.Count = 0 Then Return rest
            Dim lineH = g.MeasureString("Ag", legend.Font).Height
            Dim w = items.Max(Function(kv) g.MeasureString(kv.Key, legend.Font).Width) + lineH + 10
            Dim r As RectangleF
            Select Case legend.Docking
                Case Docking.Bottom
                    r = New RectangleF(rest.X, rest.Bottom - lineH * items.Count - 4, rest.Width, lineH * items.Count + 4)
                    rest.Height -= r.Height
                Case Docking.Top
                    r = New RectangleF(rest.X, rest.Y, rest.Width, lineH * items.Count + 4)
                    rest.Y += r.Height : rest.Height -= r.Height
                Case Docking.Left
                    r = New RectangleF(rest.X, rest.Y, w, rest.Height)
                    rest.X += w : rest.Width -= w
                Case Else
                    r = New RectangleF(rest.Right - w, rest.Y, w, rest.Height)
                    rest.Width -= w
            End Select
            Dim y = r.Y + 2
            Using tb As New SolidBrush(Color.Black)
                For Each kv In items
                    Using cb As New SolidBrush(kv.Value)
                        g.FillRectangle(cb, r.X + 3, y + 2, lineH - 4, lineH - 4)
                    End Using
                    g.DrawString(kv.Key, legend.Font, tb, r.X + lineH + 2, y)
                    y += lineH
                Next
            End Using
            Return rest
        End Function

        Private Function PointColor(s As Series, p As DataPoint, index As Integer) As Color
            If Not p.Color.IsEmpty Then Return p.Color
            If IsPie(s.ChartType) Then Return Palette(index Mod Palette.Length)
            Return SeriesColor(s)
        End Function

        ' A round step giving about five intervals over the range.
        Private Shared Function NiceStep(range As Double) As Double
            If range <= 0 OrElse Double.IsNaN(range) OrElse Double.IsInfinity(range) Then Return 1
            Dim raw = range / 5
            Dim mag = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim f = raw / mag
            Return mag * If(f < 1.5, 1, If(f < 3, 2, If(f < 7, 5, 10)))
        End Function

        Private Shared Sub SetScale(axis As Axis, values As IEnumerable(Of Double), includeZero As Boolean)
            Dim v = values.Where(Function(d) Not Double.IsNaN(d) AndAlso Not Double.IsInfinity(d)).ToList()
            Dim lo = If(v.Count > 0, v.Min(), 0.0), hi = If(v.Count > 0, v.Max(), 1.0)
            If axis.IsLogarithmic Then
                lo = Math.Log(Math.Max(lo, Double.Epsilon), axis.LogarithmBase) : hi = Math.Log(Math.Max(hi, Double.Epsilon), axis.LogarithmBase)
            ElseIf includeZero Then
                lo = Math.Min(lo, 0) : hi = Math.Max(hi, 0)
            End If
            If hi = lo Then hi = lo + 1
            Dim stp = If(Double.IsNaN(axis.Interval) OrElse axis.Interval <= 0, NiceStep(hi - lo), axis.Interval)
            If Not axis.IsLogarithmic Then lo = Math.Floor(lo / stp) * stp : hi = Math.Ceiling(hi / stp) * stp
            If Not Double.IsNaN(axis.Minimum) Then lo = If(axis.IsLogarithmic, Math.Log(axis.Minimum, axis.LogarithmBase), axis.Minimum)
            If Not Double.IsNaN(axis.Maximum) Then hi = If(axis.IsLogarithmic, Math.Log(axis.Maximum, axis.LogarithmBase), axis.Maximum)
            If hi <= lo Then hi = lo + 1
            axis.ScaleMin = lo : axis.ScaleMax = hi
        End Sub

        Private Shared Function AxisStep(axis As Axis) As Double
            If Not Double.IsNaN(axis.Interval) AndAlso axis.Interval > 0 Then Return If(axis.IsLogarithmic, 1, axis.Interval)
            Return If(axis.IsLogarithmic, 1, NiceStep(axis.ScaleMax - axis.ScaleMin))
        End Function

        Private Sub DrawArea(g As Graphics, a As ChartArea, r As RectangleF)
            Dim list = SeriesOf(a)
            Dim pie = list.FirstOrDefault(Function(s) IsPie(s.ChartType))
            If pie IsNot Nothing Then
                a.PlotRect = r
                DrawPie(g, pie, r)
                Return
            End If
            Dim xs = list.SelectMany(Function(s) s.Points.Select(Function(p) p.XValue)).ToList()
            Dim ys = list.SelectMany(Function(s) s.Points.SelectMany(Function(p) p.YValues)).ToList()
            If list.Any(Function(s) s.ChartType = SeriesChartType.Column OrElse s.ChartType = SeriesChartType.Bar) AndAlso xs.Count > 0 Then
                xs.Add(xs.Min() - 0.5) : xs.Add(xs.Max() + 0.5)
            End If
            SetScale(a.AxisX, xs, a.AxisX.IsStartedFromZero)
            SetScale(a.AxisY, ys, a.AxisY.IsStartedFromZero)
            Dim lf = a.AxisY.LabelStyle.Font
            Dim plot As RectangleF
            If a.InnerPlotPosition.Auto Then
                Dim left = 8.0F + If(a.AxisY.LabelStyle.Enabled, g.MeasureString(FormatValue(a.AxisY, a.AxisY.ScaleMax), lf).Width + 4, 0) + If(a.AxisY.Title <> "", a.AxisY.TitleFont.Height + 2, 0)
                Dim bottom = 6.0F + If(a.AxisX.LabelStyle.Enabled, a.AxisX.LabelStyle.Font.Height + 4, 0) + If(a.AxisX.Title <> "", a.AxisX.TitleFont.Height + 2, 0)
                plot = New RectangleF(r.X + left, r.Y + 8, Math.Max(r.Width - left - 12, 1), Math.Max(r.Height - bottom - 8, 1))
            Else
                plot = a.InnerPlotPosition.ToRectangle(r)
            End If
            a.PlotRect = plot
            a.AxisX.PixelFrom = plot.Left : a.AxisX.PixelTo = plot.Right
            a.AxisY.PixelFrom = plot.Bottom : a.AxisY.PixelTo = plot.Top
            Using b As New SolidBrush(a.BackColor)
                g.FillRectangle(b, plot)
            End Using
            DrawAxisGridAndLabels(g, a.AxisX, plot, True)
            DrawAxisGridAndLabels(g, a.AxisY, plot, False)
            Dim clip = g.Clip
            g.SetClip(RectangleF.Inflate(plot, 1, 1))
            For Each s In list
                DrawSeries(g, a, s, plot)
            Next
            For Each an In Annotations
                DrawAnnotation(g, a, an, plot)
            Next
            g.Clip = clip
            Using p = MakePen(a.AxisX.LineColor, a.AxisX.LineWidth, a.AxisX.LineDashStyle)
                g.DrawLine(p, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            End Using
            Using p = MakePen(a.AxisY.LineColor, a.AxisY.LineWidth, a.AxisY.LineDashStyle)
                g.DrawLine(p, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End Using
            If a.BorderDashStyle <> ChartDashStyle.NotSet Then
                Using p = MakePen(a.BorderColor, a.BorderWidth, a.BorderDashStyle)
                    g.DrawRectangle(p, plot.X, plot.Y, plot.Width, plot.Height)
                End Using
            End If
            If a.AxisY.Title <> "" Then
                Dim st = g.Save()
                g.TranslateTransform(r.X + 2, plot.Top + plot.Height / 2)
                g.RotateTransform(-90)
                Using br As New SolidBrush(Color.Black), sf As New StringFormat() With {.Alignment = StringAlignment.Center}
                    g.DrawString(a.AxisY.Title, a.AxisY.TitleFont, br, 0, 0, sf)
                End Using
                g.Restore(st)
            End If
            If a.AxisX.Title <> "" Then
                Using br As New SolidBrush(Color.Black), sf As New StringFormat() With {.Alignment = StringAlignment.Center}
                    g.DrawString(a.AxisX.Title, a.AxisX.TitleFont, br, plot.Left + plot.Width / 2, r.Bottom - a.AxisX.TitleFont.Height - 2, sf)
                End Using
            End If
        End Sub

        Private Shared Function FormatValue(axis As Axis, v As Double) As String
            If axis.IsLogarithmic Then v = Math.Pow(axis.LogarithmBase, v)
            Return If(axis.LabelStyle.Format <> "", v.ToString(axis.LabelStyle.Format), Math.Round(v, 10).ToString())
        End Function

        Private Sub DrawAxisGridAndLabels(g As Graphics, axis As Axis, plot As RectangleF, horizontal As Boolean)
            ' Lines and labels are counted, at most 200 of each: an infinite or huge scale draws none or fewer.
            Dim range = axis.ScaleMax - axis.ScaleMin
            If Double.IsNaN(range) OrElse Double.IsInfinity(range) OrElse range <= 0 Then Return
            Dim stp = AxisStep(axis)
            If Not (range / stp <= 200) Then stp = range / 200
            Dim gridStep = If(Double.IsNaN(axis.MajorGrid.Interval) OrElse axis.MajorGrid.Interval <= 0, stp, axis.MajorGrid.Interval)
            If Not (range / gridStep <= 200) Then gridStep = range / 200
            Using gp = MakePen(axis.MajorGrid.LineColor, axis.MajorGrid.LineWidth, axis.MajorGrid.LineDashStyle), br As New SolidBrush(Color.Black)
                For k = 0 To If(axis.MajorGrid.Enabled, CInt(Math.Floor(range / gridStep + 0.001)), -1)
                    Dim v = axis.ScaleMin + k * gridStep
                    Dim px = CSng(If(axis.IsLogarithmic, axis.PixelFrom + (v - axis.ScaleMin) / (axis.ScaleMax - axis.ScaleMin) * (axis.PixelTo - axis.PixelFrom), axis.ValueToPixelPosition(v)))
                    If horizontal Then g.DrawLine(gp, px, plot.Top, px, plot.Bottom) Else g.DrawLine(gp, plot.Left, px, plot.Right, px)
                Next
                For k = 0 To If(axis.LabelStyle.Enabled, CInt(Math.Floor(range / stp + 0.001)), -1)
                    Dim v = axis.ScaleMin + k * stp
                    Dim px = CSng(axis.PixelFrom + (v - axis.ScaleMin) / (axis.ScaleMax - axis.ScaleMin) * (axis.PixelTo - axis.PixelFrom))
                    Dim text = FormatValue(axis, v)
                    Dim sz = g.MeasureString(text, axis.LabelStyle.Font)
                    If horizontal Then
                        g.DrawString(text, axis.LabelStyle.Font, br, px - sz.Width / 2, plot.Bottom + 3)
                    Else
                        g.DrawString(text, axis.LabelStyle.Font, br, plot.Left - sz.Width - 3, px - sz.Height / 2)
                    End If
                Next
            End Using
        End Sub

        Private Sub DrawSeries(g As Graphics, a As ChartArea, s As Series, plot As RectangleF)
            Dim pts = s.Points.Where(Function(p) p.YValues.Length > 0).ToList()
            If pts.Count = 0 Then Return
            Dim c = SeriesColor(s)
            Dim X = Function(v As Double) CSng(a.AxisX.ValueToPixelPosition(v))
            Dim Y = Function(v As Double) CSng(a.AxisY.ValueToPixelPosition(v))
            Dim baseY = Y(Math.Max(a.AxisY.ScaleMin, Math.Min(0, a.AxisY.ScaleMax)))
            Select Case s.ChartType
                Case SeriesChartType.Column, SeriesChartType.StackedColumn, SeriesChartType.StackedColumn100, SeriesChartType.Bar,
                     SeriesChartType.StackedBar, SeriesChartType.StackedBar100, SeriesChartType.RangeColumn, SeriesChartType.RangeBar
                    Dim widthFactor = s.CustomNumber("PointWidth", 0.8)
                    Dim xsSorted = pts.Select(Function(p) p.XValue).Distinct().OrderBy(Function(v) v).ToList()
                    Dim gap = 1.0
                    For i = 1 To xsSorted.Count - 1
                        gap = If(i = 1, xsSorted(1) - xsSorted(0), Math.Min(gap, xsSorted(i) - xsSorted(i - 1)))
                    Next
                    Dim w = Math.Max(Math.Abs(X(gap) - X(0)) * CSng(widthFactor), 1)
                    For i = 0 To pts.Count - 1
                        Dim p = pts(i)
                        Dim top = Y(p.YValues(0))
                        Dim bottom = If(p.YValues.Length > 1 AndAlso (s.ChartType = SeriesChartType.RangeColumn OrElse s.ChartType = SeriesChartType.RangeBar), Y(p.YValues(1)), baseY)
                        Using b As New SolidBrush(PointColor(s, p, i))
                            g.FillRectangle(b, X(p.XValue) - w / 2, Math.Min(top, bottom), w, Math.Max(Math.Abs(bottom - top), 1))
                        End Using
                    Next
                Case SeriesChartType.Area, SeriesChartType.SplineArea, SeriesChartType.StackedArea, SeriesChartType.StackedArea100
                    Dim poly As New List(Of PointF)()
                    poly.Add(New PointF(X(pts(0).XValue), baseY))
                    poly.AddRange(pts.Select(Function(p) New PointF(X(p.XValue), Y(p.YValues(0)))))
                    poly.Add(New PointF(X(pts(pts.Count - 1).XValue), baseY))
                    Using b As New SolidBrush(c)
                        g.FillPolygon(b, poly.ToArray())
                    End Using
                Case SeriesChartType.Range, SeriesChartType.SplineRange
                    Dim poly = pts.Select(Function(p) New PointF(X(p.XValue), Y(p.YValues(0)))).ToList()
                    poly.AddRange(pts.AsEnumerable().Reverse().Select(Function(p) New PointF(X(p.XValue), Y(If(p.YValues.Length > 1, p.YValues(1), p.YValues(0))))))
                    Using b As New SolidBrush(Color.FromArgb(160, c))
                        g.FillPolygon(b, poly.ToArray())
                    End Using
                Case SeriesChartType.Point, SeriesChartType.FastPoint, SeriesChartType.Bubble
                    For i = 0 To pts.Count - 1
                        DrawPointMarker(g, s, pts(i), i, X(pts(i).XValue), Y(pts(i).YValues(0)), MarkerStyle.Square)
                    Next
                Case Else
                    Dim line = pts.Select(Function(p) New PointF(X(p.XValue), Y(p.YValues(0)))).ToList()
                    If s.ChartType = SeriesChartType.StepLine Then
                        Dim stepped As New List(Of PointF)()
                        For i = 0 To line.Count - 1
                            If i > 0 Then stepped.Add(New PointF(line(i).X, line(i - 1).Y))
                            stepped.Add(line(i))
                        Next
                        line = stepped
                    End If
                    Using pen = MakePen(c, s.BorderWidth, s.BorderDashStyle)
                        If line.Count > 1 Then g.DrawLines(pen, line.ToArray())
                    End Using
                    For i = 0 To pts.Count - 1
                        DrawPointMarker(g, s, pts(i), i, X(pts(i).XValue), Y(pts(i).YValues(0)), MarkerStyle.None)
                    Next
            End Select
            Using br As New SolidBrush(Color.Black)
                For Each p In pts.Where(Function(q) q.Label <> "" OrElse s.Label <> "")
                    g.DrawString(LabelText(s, p), s.Font, br, X(p.XValue), Y(p.YValues(0)) - s.Font.Height)
                Next
            End Using
        End Sub

        ' A marker as the point or else its series asks (a point series always has one, by default of the given style).
        Private Sub DrawPointMarker(g As Graphics, s As Series, p As DataPoint, index As Integer, x As Single, y As Single, defaultStyle As MarkerStyle)
            Dim style = If(p.MarkerStyle <> MarkerStyle.None, p.MarkerStyle, If(s.MarkerStyle <> MarkerStyle.None, s.MarkerStyle, defaultStyle))
            If style = MarkerStyle.None Then Return
            Dim c = If(Not p.MarkerColor.IsEmpty, p.MarkerColor, If(Not s.MarkerColor.IsEmpty, s.MarkerColor, PointColor(s, p, index)))
            DrawMarker(g, style, x, y, If(p.MarkerStyle <> MarkerStyle.None, p.MarkerSize, s.MarkerSize), c)
        End Sub

        ' A point's or its series' label with its keywords (#VALX, #VALY, #VAL) replaced by the point's values.
        Private Shared Function LabelText(s As Series, p As DataPoint) As String
            Return If(p.Label <> "", p.Label, s.Label).Replace("#VALX", If(p.AxisLabel <> "", p.AxisLabel, p.XValue.ToString())).Replace("#VALY", p.YValues(0).ToString()).Replace("#VAL", p.YValues(0).ToString())
        End Function

        Private Shared Sub DrawMarker(g As Graphics, style As MarkerStyle, x As Single, y As Single, size As Integer, c As Color)
            Dim h = Math.Max(size, 2) / 2.0F
            Using b As New SolidBrush(c)
                Select Case style
                    Case MarkerStyle.Circle : g.FillEllipse(b, x - h, y - h, 2 * h, 2 * h)
                    Case MarkerStyle.Diamond : g.FillPolygon(b, {New PointF(x, y - h), New PointF(x + h, y), New PointF(x, y + h), New PointF(x - h, y)})
                    Case MarkerStyle.Triangle : g.FillPolygon(b, {New PointF(x, y - h), New PointF(x + h, y + h), New PointF(x - h, y + h)})
                    Case Else : g.FillRectangle(b, x - h, y - h, 2 * h, 2 * h)
                End Select
            End Using
        End Sub

        Private Sub DrawPie(g As Graphics, s As Series, r As RectangleF)
            Dim values = s.Points.Select(Function(p) Math.Abs(p.YValues(0))).ToList()
            Dim total = values.Sum()
            Dim d = Math.Max(Math.Min(r.Width, r.Height) - 10, 1)
            Dim box As New RectangleF(r.X + (r.Width - d) / 2, r.Y + (r.Height - d) / 2, d, d)
            Dim start = s.CustomNumber("PieStartAngle", 0)
            If total > 0 Then
                For i = 0 To values.Count - 1
                    Dim sweep = values(i) / total * 360
                    Using b As New SolidBrush(PointColor(s, s.Points(i), i))
                        If sweep > 0 Then g.FillPie(b, box.X, box.Y, box.Width, box.Height, CSng(start), CSng(sweep))
                    End Using
                    start += sweep
                Next
            End If
            If s.ChartType = SeriesChartType.Doughnut Then
                Dim radius = s.CustomNumber("DoughnutRadius", 60)
                Dim hole = CSng(d * (1 - radius / 100))
                Using b As New SolidBrush(BackColor)
                    g.FillEllipse(b, box.X + (d - hole) / 2, box.Y + (d - hole) / 2, hole, hole)
                End Using
            End If
        End Sub

        Private Sub DrawAnnotation(g As Graphics, a As ChartArea, an As Annotation, plot As RectangleF)
            Dim ax = If(an.AxisX, a.AxisX), ay = If(an.AxisY, a.AxisY)
            Dim axes = {a.AxisX, a.AxisY, a.AxisX2, a.AxisY2}
            If an.AxisX IsNot Nothing AndAlso Not axes.Contains(an.AxisX) Then Return
            If an.AxisY IsNot Nothing AndAlso Not axes.Contains(an.AxisY) Then Return
            Dim xv = an.X, yv = an.Y
            Using p = MakePen(an.LineColor, an.LineWidth, an.LineDashStyle)
                If TypeOf an Is VerticalLineAnnotation AndAlso Not Double.IsNaN(xv) Then
                    Dim px = CSng(ax.ValueToPixelPosition(xv))
                    g.DrawLine(p, px, plot.Top, px, plot.Bottom)
                ElseIf TypeOf an Is HorizontalLineAnnotation AndAlso Not Double.IsNaN(yv) Then
                    Dim py = CSng(ay.ValueToPixelPosition(yv))
                    g.DrawLine(p, plot.Left, py, plot.Right, py)
                End If
            End Using
            If an.Text <> "" AndAlso Not Double.IsNaN(xv) AndAlso Not Double.IsNaN(yv) Then
                ' The text is kept inside the plotting area, centred on its point.
                Dim sz = g.MeasureString(an.Text, an.Font)
                Dim tx = Math.Min(Math.Max(CSng(ax.ValueToPixelPosition(xv)) - sz.Width / 2, plot.Left), plot.Right - sz.Width)
                Dim ty = Math.Min(Math.Max(CSng(ay.ValueToPixelPosition(yv)) - sz.Height / 2, plot.Top), plot.Bottom - sz.Height)
                Using br As New SolidBrush(an.ForeColor)
                    g.DrawString(an.Text, an.Font, br, tx, ty)
                End Using
            End If
        End Sub
    End Class
End Namespace
