' Stand-in for Syncfusion.Windows.Forms.Diagram.ConnectorBase: a straight connector from its tail end to its head end; each end may be
' attached to a port and then follows it.
Namespace Syncfusion.Windows.Forms.Diagram
    Public MustInherit Class ConnectorBase
        Inherits PathNode

        Protected Sub New(ByVal ptStart As System.Drawing.PointF, ByVal ptEnd As System.Drawing.PointF)
            TailEndPoint = New EndPoint(ptStart)
            HeadEndPoint = New EndPoint(ptEnd)
        End Sub

        Public ReadOnly Property TailEndPoint As EndPoint
        Public ReadOnly Property HeadEndPoint As EndPoint

        Public Overrides ReadOnly Property BoundingRectangle As System.Drawing.RectangleF
            Get
                Dim a As System.Drawing.PointF = TailEndPoint.Position
                Dim b As System.Drawing.PointF = HeadEndPoint.Position
                Return System.Drawing.RectangleF.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y))
            End Get
        End Property

        Public Overrides Property PinPoint As System.Drawing.PointF
            Get
                Return MyBase.PinPoint
            End Get
            Set(ByVal value As System.Drawing.PointF)
                Dim c As System.Drawing.PointF = MyBase.PinPoint
                Dim a As System.Drawing.PointF = TailEndPoint.Position
                Dim b As System.Drawing.PointF = HeadEndPoint.Position
                TailEndPoint.Position = New System.Drawing.PointF(a.X + value.X - c.X, a.Y + value.Y - c.Y)
                HeadEndPoint.Position = New System.Drawing.PointF(b.X + value.X - c.X, b.Y + value.Y - c.Y)
            End Set
        End Property

        Public Overrides Function HitTest(ByVal p As System.Drawing.PointF) As Boolean
            Dim a As System.Drawing.PointF = TailEndPoint.Position
            Dim b As System.Drawing.PointF = HeadEndPoint.Position
            Dim dx As Single = b.X - a.X, dy As Single = b.Y - a.Y
            Dim len2 As Single = dx * dx + dy * dy
            Dim t As Single = If(len2 = 0, 0, Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len2)))
            Dim qx As Single = a.X + t * dx - p.X, qy As Single = a.Y + t * dy - p.Y
            Return qx * qx + qy * qy <= Math.Max(16.0F, LineStyle.LineWidth * LineStyle.LineWidth)
        End Function

        Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
            If LineStyle.LineWidth > 0 Then
                Using p As System.Drawing.Pen = CreatePen()
                    g.DrawLine(p, TailEndPoint.Position, HeadEndPoint.Position)
                End Using
            End If
            DrawLabels(g)
        End Sub
    End Class
End Namespace
