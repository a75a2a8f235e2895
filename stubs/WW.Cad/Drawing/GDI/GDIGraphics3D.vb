' Stand-in for WW.Cad.Drawing.GDI.GDIGraphics3D: keeps the drawables of a model and draws them with GDI+ through To2DTransform.
Imports WW.Math

Namespace WW.Cad.Drawing.GDI
    Public Class GDIGraphics3D
        Private ReadOnly config As GraphicsConfig
        Private drawing As New DrawingCollector()

        Public Property To2DTransform As Matrix4D = Matrix4D.Identity

        Public Sub New(config As GraphicsConfig)
            Me.config = If(config, GraphicsConfig.WhiteBackgroundCorrectForBackColor)
        End Sub

        ''' <summary>Takes the visible entities of the model as they are now (frozen layers left out).</summary>
        Public Sub CreateDrawables(model As WW.Cad.Model.DxfModel)
            drawing = DrawingCollector.Collect(model)
        End Sub

        ''' <summary>Grows bounds by every drawn point after transform.</summary>
        Public Sub BoundingBox(bounds As Bounds3D, transform As Matrix4D)
            For Each p In drawing.Paths
                For Each q In p.Points
                    bounds.Update(transform.Transform(q))
                Next
            Next
            For Each t In drawing.Texts
                bounds.Update(transform.Transform(t.Anchor))
                bounds.Update(transform.Transform(t.Anchor + (t.Text.Length * 0.7) * t.Baseline + t.Up))
            Next
        End Sub

        Public Sub Draw(g As System.Drawing.Graphics, rect As System.Drawing.Rectangle)
            Dim state = g.Save()
            g.SetClip(rect)
            For Each p In drawing.Paths
                Dim pts = p.Points.Select(Function(q)
                                              Dim s = To2DTransform.Transform(q)
                                              Return New System.Drawing.PointF(CSng(s.X), CSng(s.Y))
                                          End Function).ToArray()
                Using pen As New System.Drawing.Pen(config.GetDrawColor(p.Color), 1)
                    If pts.Length = 1 OrElse (pts.Length = 2 AndAlso pts(0) = pts(1)) Then
                        g.FillRectangle(pen.Brush, pts(0).X, pts(0).Y, 1, 1)
                    ElseIf p.Closed AndAlso pts.Length > 2 Then
                        g.DrawPolygon(pen, pts)
                    Else
                        g.DrawLines(pen, pts)
                    End If
                End Using
            Next
            For Each t In drawing.Texts
                DrawOneText(g, t)
            Next
            g.Restore(state)
        End Sub

        Private Sub DrawOneText(g As System.Drawing.Graphics, t As DrawText)
            Dim a = To2DTransform.Transform(t.Anchor)
            Dim b = To2DTransform.Transform(t.Anchor + t.Baseline)
            Dim u = To2DTransform.Transform(t.Anchor + t.Up)
            Dim h = System.Math.Sqrt((u.X - a.X) ^ 2 + (u.Y - a.Y) ^ 2)
            If h < 2 OrElse h > 2000 Then Return
            Dim angle = System.Math.Atan2(b.Y - a.Y, b.X - a.X) * 180 / System.Math.PI
            Using f As New System.Drawing.Font("Arial", CSng(h / 0.72), System.Drawing.GraphicsUnit.Pixel), br As New System.Drawing.SolidBrush(config.GetDrawColor(t.Color))
                Dim size = g.MeasureString(t.Text, f)
                Dim ascent = f.Size * f.FontFamily.GetCellAscent(f.Style) / f.FontFamily.GetEmHeight(f.Style)
                Dim x = If(t.HAlign = 1, -size.Width / 2, If(t.HAlign = 2, -size.Width, 0))
                Dim y = BaselineOffset(t.VAlign, ascent, CSng(h))
                Dim st = g.Save()
                g.TranslateTransform(CSng(a.X), CSng(a.Y))
                g.RotateTransform(CSng(angle))
                g.DrawString(t.Text, f, br, x, y)
                g.Restore(st)
            End Using
        End Sub

        Private Shared Function BaselineOffset(vAlign As Integer, ascent As Single, h As Single) As Single
            Select Case vAlign
                Case 1 : Return -ascent - h * 0.3F
                Case 2 : Return -ascent + h / 2
                Case 3 : Return -ascent + h
                Case Else : Return -ascent
            End Select
        End Function

        Friend ReadOnly Property Collected As DrawingCollector
            Get
                Return drawing
            End Get
        End Property
    End Class
End Namespace
