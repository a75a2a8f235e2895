' Stands in for Syncfusion.Windows.Forms.Chart.ChartControl: a control that keeps its series and draws them (lines, splines, points, columns) on two axes with GDI+, and saves or prints the picture.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartControl
        Inherits Control

        Private Shared ReadOnly DefaultPalette As Color() = {Color.FromArgb(65, 105, 225), Color.FromArgb(220, 20, 60), Color.FromArgb(50, 160, 50), Color.FromArgb(255, 140, 0),
            Color.FromArgb(138, 43, 226), Color.FromArgb(0, 160, 160), Color.FromArgb(160, 82, 45), Color.FromArgb(105, 105, 105)}
        Private updating As Integer

        ''' <summary>Raised after the series are drawn, for the caller to draw on the plot area.</summary>
        Public Event ChartAreaPaint As PaintEventHandler

        Public ReadOnly Property Series As ChartSeriesCollection
        Public ReadOnly Property PrimaryXAxis As New ChartAxis
        Public ReadOnly Property PrimaryYAxis As New ChartAxis With {.IsVertical = True}
        Public ReadOnly Property Title As New ChartTitle
        Public ReadOnly Property Titles As New List(Of ChartTitle)
        Public ReadOnly Property Legend As New ChartLegend
        Public ReadOnly Property ChartArea As New ChartArea
        Public ReadOnly Property BorderAppearance As New ChartBorderAppearance
        Public ReadOnly Property ToolBar As New ChartToolBar
        Public Property ShowLegend As Boolean = True
        Public Property BackInterior As Syncfusion.Drawing.BrushInfo
        Public Property ChartInterior As Syncfusion.Drawing.BrushInfo
        Public Property ChartAreaMargins As New ChartMargins(10, 10, 10, 10)
        Public Property Palette As ChartColorPalette
        Public Property CustomPalette As Color()
        Public Property Indexed As Boolean
        Public Property SmoothingMode As SmoothingMode = SmoothingMode.AntiAlias
        Public Property TextRenderingHint As System.Drawing.Text.TextRenderingHint
        Public Property ColumnWidthMode As ChartColumnWidthMode
        Public Property ColumnFixedWidth As Integer = 20
        Public Property Spacing As Single = 20
        Public Property AddRandomSeries As Boolean
        Public Property DataSourceName As String = ""
        Public Property IsWindowLess As Boolean
        Public Property Localize As Object
        Public Property ShowScrollBars As Boolean
        Public Property VisualTheme As String = ""
        Public Property AutoHighlight As Boolean
        Public Property ShowToolTips As Boolean
        Public Property DropSeriesPoints As Boolean
        Public Property MouseAction As ChartMouseAction
        Public Property ImprovePerformance As Boolean
        Public Property CalcRegions As Boolean
        Public Property ZoomType As ZoomType
        Public Property ResetOnDoubleClick As Boolean

        Public Sub New()
            Series = New ChartSeriesCollection(Me)
            ChartArea.Chart = Me
            BackColor = Color.White
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Sub BeginUpdate()
            updating += 1
        End Sub

        Public Sub EndUpdate()
            updating = Math.Max(0, updating - 1)
            If updating = 0 Then Invalidate()
        End Sub

        Public Sub Redraw(Optional force As Boolean = True)
            Invalidate()
        End Sub

        ''' <summary>Writes the chart as drawn at its present size to an image file; the extension picks the format.</summary>
        Public Sub SaveImage(fileName As String)
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height)), g = Graphics.FromImage(bmp)
                Draw(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
                Dim fmt As ImageFormat
                Select Case IO.Path.GetExtension(fileName).ToLowerInvariant()
                    Case ".jpg", ".jpeg" : fmt = ImageFormat.Jpeg
                    Case ".bmp" : fmt = ImageFormat.Bmp
                    Case ".gif" : fmt = ImageFormat.Gif
                    Case Else : fmt = ImageFormat.Png
                End Select
                bmp.Save(fileName, fmt)
            End Using
        End Sub

        ''' <summary>A document printing the chart on one page, fitted to the margins.</summary>
        Public ReadOnly Property PrintDocument As PrintDocument
            Get
                Dim doc As New PrintDocument
                AddHandler doc.PrintPage, Sub(s, e) Draw(e.Graphics, e.MarginBounds)
                Return doc
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If updating = 0 Then Draw(e.Graphics, ClientRectangle)
        End Sub

        Private Function SeriesColor(n As Integer) As Color
            Dim pal = If(Palette = ChartColorPalette.Custom AndAlso CustomPalette IsNot Nothing AndAlso CustomPalette.Length > 0, CustomPalette, DefaultPalette)
            Dim s = Series(n)
            Return If(s.Style.Interior IsNot Nothing, s.Style.Interior.BackColor, pal(n Mod pal.Length))
        End Function

        Private Function XOf(s As ChartSeries, i As Integer) As Double
            Return If(Indexed, i, PrimaryXAxis.Scale(s.Points(i).X))
        End Function

        ''' <summary>Draws the whole chart (titles, legend, axes, grid, series) into bounds.</summary>
        Friend Sub Draw(g As Graphics, bounds As Rectangle)
            g.SmoothingMode = SmoothingMode
            g.TextRenderingHint = TextRenderingHint
            Using b As New SolidBrush(If(BackInterior IsNot Nothing AndAlso Not BackInterior.BackColor.IsEmpty, BackInterior.BackColor, BackColor)) : g.FillRectangle(b, bounds) : End Using
            Dim top = bounds.Top + ChartAreaMargins.Top, right = bounds.Right - ChartAreaMargins.Right
            Dim titles = If(Me.Titles.Count > 0, Me.Titles, New List(Of ChartTitle) From {Title})
            For Each t In titles
                Dim txt = If(t.Text <> "", t.Text, If(t Is Title, Text, ""))
                If Not t.Visible OrElse txt = "" Then Continue For
                Dim sz = g.MeasureString(txt, t.Font)
                Using b As New SolidBrush(t.ForeColor) : g.DrawString(txt, t.Font, b, bounds.Left + (bounds.Width - sz.Width) / 2, top) : End Using
                top += CInt(sz.Height) + 4
            Next
            If ShowLegend AndAlso Legend.Visible AndAlso Series.Count > 0 Then right -= DrawLegend(g, right, top)
            Dim xs As New List(Of Double), ys As New List(Of Double)
            For Each s In Series
                For i = 0 To s.Points.Count - 1
                    xs.Add(XOf(s, i))
                    ys.AddRange(s.Points(i).YValues.Select(AddressOf PrimaryYAxis.Scale))
                Next
            Next
            Dim rx = PrimaryXAxis.Effective(xs), ry = PrimaryYAxis.Effective(ys)
            Dim xLabelH = If(PrimaryXAxis.LabelRotate, CInt(g.MeasureString(PrimaryXAxis.Label(rx.Max) & "00", PrimaryXAxis.Font).Width), PrimaryXAxis.Font.Height + 4)
            Dim plot = Rectangle.FromLTRB(bounds.Left + ChartAreaMargins.Left + 50 + If(PrimaryYAxis.Title <> "", PrimaryYAxis.TitleFont.Height, 0), top,
                                          right, bounds.Bottom - ChartAreaMargins.Bottom - xLabelH - If(PrimaryXAxis.Title <> "", PrimaryXAxis.TitleFont.Height + 4, 0))
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            ChartArea.Bounds = plot : ChartArea.XRange = rx : ChartArea.YRange = ry
            Dim area = If(ChartArea.BackInterior, ChartInterior)
            If area IsNot Nothing AndAlso Not area.BackColor.IsEmpty Then
                Using b As New SolidBrush(area.BackColor) : g.FillRectangle(b, plot) : End Using
            End If
            For Each sl In PrimaryXAxis.StripLines
                Dim a = ChartArea.ToPixel(sl.Start, 0).X, w = Math.Max(1, ChartArea.ToPixel(sl.Start + Math.Max(sl.End - sl.Start, sl.FixedWidth), 0).X - a)
                Using b As New SolidBrush(sl.Interior.BackColor) : g.FillRectangle(b, a, plot.Top, w, plot.Height) : End Using
            Next
            DrawAxis(g, PrimaryXAxis, rx, plot, bounds, Function(v) ChartArea.ToPixel(v, ry.Min).X)
            DrawAxis(g, PrimaryYAxis, ry, plot, bounds, Function(v) ChartArea.ToPixel(rx.Min, v).Y)
            Dim state = g.Save()
            g.SetClip(plot)
            Dim columns = Series.Where(Function(s) s.Type = ChartSeriesType.Column).ToList()
            For n = 0 To Series.Count - 1
                If Series(n).Visible Then DrawSeries(g, Series(n), SeriesColor(n), ry, columns, plot)
            Next
            RaiseEvent ChartAreaPaint(Me, New PaintEventArgs(g, plot))
            g.Restore(state)
            Using p = BorderAppearance.Interior.MakePen(BorderAppearance.BaseColor)
                g.DrawRectangle(p, bounds.Left, bounds.Top, bounds.Width - 1, bounds.Height - 1)
            End Using
        End Sub

        Private Sub DrawAxis(g As Graphics, ax As ChartAxis, r As MinMaxInfo, plot As Rectangle, bounds As Rectangle, map As Func(Of Double, Single))
            Dim n = CInt(Math.Floor((r.Max - r.Min) / r.Interval + 0.000001))
            Dim auto = ax.TickLabelsDrawingMode <> ChartAxisTickLabelDrawingMode.UserMode AndAlso ax.TickLabelsDrawingMode <> ChartAxisTickLabelDrawingMode.None
            Dim user = ax.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.UserMode OrElse ax.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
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
                    If auto Then DrawLabel(g, ax, ax.Label(v), ax.Font, fore, c, plot)
                Next
                If user Then
                    For Each l In ax.Labels
                        If l.DoubleValue < r.Min OrElse l.DoubleValue > r.Max Then Continue For
                        Using b As New SolidBrush(l.Color) : DrawLabel(g, ax, l.Text, If(l.Font, ax.Font), b, map(l.DoubleValue), plot) : End Using
                    Next
                End If
                If ax.IsVertical Then g.DrawLine(line, plot.Left, plot.Top, plot.Left, plot.Bottom) Else g.DrawLine(line, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                If ax.Title <> "" Then
                    Dim sz = g.MeasureString(ax.Title, ax.TitleFont)
                    Using tb As New SolidBrush(ax.TitleColor)
                        If ax.IsVertical Then
                            Dim st = g.Save()
                            g.TranslateTransform(bounds.Left + ChartAreaMargins.Left, plot.Top + (plot.Height + sz.Width) / 2)
                            g.RotateTransform(-90)
                            g.DrawString(ax.Title, ax.TitleFont, tb, 0, 0)
                            g.Restore(st)
                        Else
                            g.DrawString(ax.Title, ax.TitleFont, tb, plot.Left + (plot.Width - sz.Width) / 2, bounds.Bottom - ChartAreaMargins.Bottom - sz.Height)
                        End If
                    End Using
                End If
            End Using
        End Sub

        Private Shared Sub DrawLabel(g As Graphics, ax As ChartAxis, txt As String, font As Font, fore As Brush, c As Single, plot As Rectangle)
            Dim sz = g.MeasureString(txt, font)
            If ax.IsVertical Then
                g.DrawString(txt, font, fore, plot.Left - sz.Width - 3, c - sz.Height / 2)
            ElseIf ax.LabelRotate Then
                Dim st = g.Save()
                g.TranslateTransform(c, plot.Bottom + 3)
                g.RotateTransform(ax.LabelRotateAngle)
                g.DrawString(txt, font, fore, If(ax.LabelRotateAngle < 0, -sz.Width, 0), -sz.Height / 2)
                g.Restore(st)
            Else
                g.DrawString(txt, font, fore, c - sz.Width / 2, plot.Bottom + 3)
            End If
        End Sub

        Private Sub DrawSeries(g As Graphics, s As ChartSeries, baseColor As Color, ry As MinMaxInfo, columns As List(Of ChartSeries), plot As Rectangle)
            Dim pts As New List(Of PointF), idx As New List(Of Integer)
            For i = 0 To s.Points.Count - 1
                Dim y = PrimaryYAxis.Scale(s.Points(i).YValues.FirstOrDefault()), x = XOf(s, i)
                If Double.IsNaN(x) OrElse Double.IsNaN(y) Then Continue For
                pts.Add(ChartArea.ToPixel(x, y)) : idx.Add(i)
            Next
            Select Case s.Type
                Case ChartSeriesType.Column
                    Dim slot = If(ColumnWidthMode = ChartColumnWidthMode.FixedWidthMode, ColumnFixedWidth,
                                  CSng(plot.Width / Math.Max(1, s.Points.Count) * 0.8 / Math.Max(1, columns.Count)))
                    Dim y0 = ChartArea.ToPixel(0, Math.Max(ry.Min, Math.Min(ry.Max, 0))).Y
                    For i = 0 To pts.Count - 1
                        Dim st = s.PointStyle(idx(i))
                        Dim x0 = pts(i).X - slot * columns.Count / 2 + slot * columns.IndexOf(s)
                        Dim rc = New RectangleF(x0, Math.Min(pts(i).Y, y0), slot, Math.Abs(y0 - pts(i).Y))
                        Using b As New SolidBrush(If(st.Interior IsNot Nothing, st.Interior.BackColor, baseColor)) : g.FillRectangle(b, rc) : End Using
                        If Not st.Border.ForeColor.IsEmpty Then
                            Using p = st.Border.MakePen() : g.DrawRectangle(p, rc.X, rc.Y, rc.Width, rc.Height) : End Using
                        End If
                    Next
                Case ChartSeriesType.Scatter
                    For i = 0 To pts.Count - 1
                        Dim st = s.PointStyle(idx(i))
                        If st.Symbol.Shape = ChartSymbolShape.None Then
                            Using b As New SolidBrush(If(st.Interior IsNot Nothing, st.Interior.BackColor, baseColor)) : g.FillEllipse(b, pts(i).X - 4, pts(i).Y - 4, 8, 8) : End Using
                        End If
                    Next
                Case ChartSeriesType.Spline
                    If pts.Count > 1 Then
                        Using p = PenOf(s, 0, baseColor) : g.DrawCurve(p, pts.ToArray()) : End Using
                    End If
                Case Else
                    For i = 0 To pts.Count - 2
                        Using p = PenOf(s, idx(i), baseColor) : g.DrawLine(p, pts(i), pts(i + 1)) : End Using
                    Next
            End Select
            For i = 0 To pts.Count - 1
                Dim st = s.PointStyle(idx(i))
                DrawSymbol(g, st.Symbol, pts(i), baseColor)
                If st.DisplayText Then DrawText(g, st, If(st.Text <> "", st.Text, s.Points(idx(i)).YValues.FirstOrDefault().ToString("G4")), pts(i))
            Next
        End Sub

        Private Shared Function PenOf(s As ChartSeries, i As Integer, baseColor As Color) As Pen
            Dim st = s.PointStyle(i)
            Dim c = If(st.Interior IsNot Nothing, st.Interior.BackColor, baseColor)
            Return New Pen(c, Math.Max(1, st.Border.Width)) With {.DashStyle = st.Border.DashStyle}
        End Function

        Private Shared Sub DrawSymbol(g As Graphics, sym As ChartSymbolInfo, p As PointF, baseColor As Color)
            If sym.Shape = ChartSymbolShape.None Then Return
            Dim w = sym.Size.Width / 2.0F, h = sym.Size.Height / 2.0F
            Dim rc As New RectangleF(p.X - w, p.Y - h, w * 2, h * 2)
            Using path As New GraphicsPath
                Select Case sym.Shape
                    Case ChartSymbolShape.Circle : path.AddEllipse(rc)
                    Case ChartSymbolShape.Diamond : path.AddPolygon({New PointF(p.X, p.Y - h), New PointF(p.X + w, p.Y), New PointF(p.X, p.Y + h), New PointF(p.X - w, p.Y)})
                    Case ChartSymbolShape.Triangle : path.AddPolygon({New PointF(p.X, p.Y - h), New PointF(p.X + w, p.Y + h), New PointF(p.X - w, p.Y + h)})
                    Case ChartSymbolShape.InvertedTriangle : path.AddPolygon({New PointF(p.X, p.Y + h), New PointF(p.X + w, p.Y - h), New PointF(p.X - w, p.Y - h)})
                    Case ChartSymbolShape.Star, ChartSymbolShape.StarOfDavid, ChartSymbolShape.Pentagon, ChartSymbolShape.Hexagon
                        Dim k = If(sym.Shape = ChartSymbolShape.Pentagon, 5, If(sym.Shape = ChartSymbolShape.Hexagon, 6, If(sym.Shape = ChartSymbolShape.Star, 10, 12)))
                        Dim star = sym.Shape = ChartSymbolShape.Star OrElse sym.Shape = ChartSymbolShape.StarOfDavid
                        path.AddPolygon(Enumerable.Range(0, k).Select(Function(j)
                                                                          Dim f = If(star AndAlso j Mod 2 = 1, 0.5F, 1.0F), a = -Math.PI / 2 + j * 2 * Math.PI / k
                                                                          Return New PointF(CSng(p.X + w * f * Math.Cos(a)), CSng(p.Y + h * f * Math.Sin(a)))
                                                                      End Function).ToArray())
                    Case Else : path.AddRectangle(rc)
                End Select
                Using b As New SolidBrush(If(sym.Color.IsEmpty, baseColor, sym.Color)) : g.FillPath(b, path) : End Using
                If Not sym.Border.ForeColor.IsEmpty Then
                    Using pen = sym.Border.MakePen() : g.DrawPath(pen, path) : End Using
                End If
            End Using
        End Sub

        Private Sub DrawText(g As Graphics, st As ChartStyleInfo, txt As String, p As PointF)
            Dim f = st.Font.GetFont(), sz = g.MeasureString(txt, f), o = st.TextOffset
            Dim x = p.X - sz.Width / 2, y = p.Y - sz.Height - o
            Select Case st.TextOrientation
                Case ChartTextOrientation.Down : y = p.Y + o
                Case ChartTextOrientation.Left : x = p.X - sz.Width - o : y = p.Y - sz.Height / 2
                Case ChartTextOrientation.Right : x = p.X + o : y = p.Y - sz.Height / 2
                Case ChartTextOrientation.UpLeft : x = p.X - sz.Width - o
                Case ChartTextOrientation.UpRight : x = p.X + o
                Case ChartTextOrientation.DownLeft : x = p.X - sz.Width - o : y = p.Y + o
                Case ChartTextOrientation.DownRight : x = p.X + o : y = p.Y + o
                Case ChartTextOrientation.Center, ChartTextOrientation.Horizontal : y = p.Y - sz.Height / 2
            End Select
            If st.DrawTextShape Then
                Using b As New SolidBrush(st.TextShape.Color) : g.FillRectangle(b, x, y, sz.Width, sz.Height) : End Using
            End If
            Using b As New SolidBrush(st.TextColor) : g.DrawString(txt, f, b, x, y) : End Using
            f.Dispose()
        End Sub

        ''' <summary>Draws a swatch and the text of each series down the right side; returns the width taken.</summary>
        Private Function DrawLegend(g As Graphics, right As Integer, top As Integer) As Integer
            Dim f = Legend.Font, sw = Legend.ItemsSize
            Dim w = CInt(Series.Max(Function(s) g.MeasureString(If(s.Text <> "", s.Text, s.Name), f).Width)) + sw.Width + 12
            For n = 0 To Series.Count - 1
                Dim s = Series(n), y = top + n * (Math.Max(f.Height, sw.Height) + 4)
                Using b As New SolidBrush(SeriesColor(n)) : g.FillRectangle(b, right - w, y + 1, sw.Width, sw.Height) : End Using
                Using b As New SolidBrush(Legend.ForeColor) : g.DrawString(If(s.Text <> "", s.Text, s.Name), f, b, right - w + sw.Width + 4, y) : End Using
            Next
            Return w + 8
        End Function

        ' named by 021 (signature charts): the crosshair following the mouse and whether the mouse zooms along x / y (kept as set; this chart draws no crosshair and does not zoom)
        Public ReadOnly Property Crosshair As New ChartCrosshairInfo
        Public Property EnableXZooming As Boolean
        Public Property EnableYZooming As Boolean
    End Class
End Namespace
