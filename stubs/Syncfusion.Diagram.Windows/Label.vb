' Stand-in for Syncfusion.Windows.Forms.Diagram.Label: a text drawn on a node.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class Label
        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub

        Public Property Text As String = ""
        Public ReadOnly Property FontStyle As New LabelFontStyle()
        Public ReadOnly Property BackgroundStyle As New FillStyle() With {.Color = System.Drawing.Color.Transparent}
        Public Property Position As Position = Position.Center
        Public Property HorizontalAlignment As System.Drawing.StringAlignment = System.Drawing.StringAlignment.Center
        Public Property VerticalAlignment As System.Drawing.StringAlignment = System.Drawing.StringAlignment.Center
        Public Property UpdatePosition As Boolean
        Public Property Orientation As LabelOrientation
        Public Property AdjustRotateAngle As Boolean
        Public Property TextColor As System.Drawing.Color = System.Drawing.Color.Black

        ''' <summary>Draws the text in the node's bounds (its Position picks the part of the bounds the text is centred on).</summary>
        Public Sub Draw(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.RectangleF)
            If String.IsNullOrEmpty(Text) Then Return
            Using f As System.Drawing.Font = FontStyle.CreateFont(), sf As New System.Drawing.StringFormat()
                sf.Alignment = HorizontalAlignment
                sf.LineAlignment = VerticalAlignment
                Dim sz As System.Drawing.SizeF = g.MeasureString(Text, f)
                Dim area As System.Drawing.RectangleF = bounds
                If area.Width < sz.Width OrElse area.Height < sz.Height OrElse Position <> Position.Center Then
                    Dim c As System.Drawing.PointF = PointOn(bounds)
                    area = New System.Drawing.RectangleF(c.X - sz.Width / 2, c.Y - sz.Height / 2, sz.Width, sz.Height)
                    sf.Alignment = System.Drawing.StringAlignment.Center
                    sf.LineAlignment = System.Drawing.StringAlignment.Center
                End If
                If BackgroundStyle.Color.A > 0 Then
                    Using b As New System.Drawing.SolidBrush(BackgroundStyle.Color)
                        g.FillRectangle(b, area)
                    End Using
                End If
                Using b As New System.Drawing.SolidBrush(TextColor)
                    g.DrawString(Text, f, b, area, sf)
                End Using
            End Using
        End Sub

        Private Function PointOn(ByVal r As System.Drawing.RectangleF) As System.Drawing.PointF
            Dim x As Single = r.Left + r.Width / 2
            Dim y As Single = r.Top + r.Height / 2
            Select Case Position
                Case Position.TopLeft, Position.MiddleLeft, Position.BottomLeft : x = r.Left
                Case Position.TopRight, Position.MiddleRight, Position.BottomRight : x = r.Right
            End Select
            Select Case Position
                Case Position.TopLeft, Position.TopCenter, Position.TopRight : y = r.Top
                Case Position.BottomLeft, Position.BottomCenter, Position.BottomRight : y = r.Bottom
            End Select
            Return New System.Drawing.PointF(x, y)
        End Function
    End Class
End Namespace
