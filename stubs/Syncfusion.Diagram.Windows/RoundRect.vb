' Stand-in for Syncfusion.Windows.Forms.Diagram.RoundRect: a rectangle with rounded corners (corner radius curve), given by its top-left
' corner and size.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class RoundRect
        Inherits PathNode

        Public Sub New(ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal curve As Single)
            Me.New(x, y, width, height, curve, MeasureUnits.Pixel)
        End Sub

        Public Sub New(ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal curve As Single, ByVal units As MeasureUnits)
            Bounds = New System.Drawing.RectangleF(ToPixels(x, units), ToPixels(y, units), ToPixels(width, units), ToPixels(height, units))
            Me.Curve = ToPixels(curve, units)
        End Sub

        Public Property Curve As Single

        Private Function CreatePath(ByVal r As System.Drawing.RectangleF) As System.Drawing.Drawing2D.GraphicsPath
            Dim path As New System.Drawing.Drawing2D.GraphicsPath()
            Dim d As Single = Math.Min(2 * Curve, Math.Min(r.Width, r.Height))
            If d <= 0 Then
                path.AddRectangle(r)
            Else
                path.AddArc(r.Left, r.Top, d, d, 180, 90)
                path.AddArc(r.Right - d, r.Top, d, d, 270, 90)
                path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                path.AddArc(r.Left, r.Bottom - d, d, d, 90, 90)
                path.CloseFigure()
            End If
            Return path
        End Function

        Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
            Dim r As System.Drawing.RectangleF = BoundingRectangle
            If ShadowStyle.Visible Then
                Dim sr As System.Drawing.RectangleF = r
                sr.Offset(ShadowStyle.OffsetX, ShadowStyle.OffsetY)
                Using sp As System.Drawing.Drawing2D.GraphicsPath = CreatePath(sr), sb As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(Math.Max(0, Math.Min(255, ShadowStyle.ColorAlphaFactor)), ShadowStyle.Color))
                    g.FillPath(sb, sp)
                End Using
            End If
            Using path As System.Drawing.Drawing2D.GraphicsPath = CreatePath(r), b As New System.Drawing.SolidBrush(FillStyle.Color), p As System.Drawing.Pen = CreatePen()
                g.FillPath(b, path)
                If LineStyle.LineWidth > 0 Then g.DrawPath(p, path)
            End Using
            DrawLabels(g)
        End Sub
    End Class
End Namespace
