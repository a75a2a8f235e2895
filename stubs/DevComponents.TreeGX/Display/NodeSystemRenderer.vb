' Stand-in for DevComponents.Tree.Display.NodeSystemRenderer: draws a node's box, its text and the connector lines; callers override its parts.
Namespace DevComponents.Tree.Display
    Public Class NodeSystemRenderer

        Public Overridable Sub DrawNodeBackground(ByVal e As NodeRendererEventArgs)
            Dim style As ElementStyle = e.Style
            Using path As System.Drawing.Drawing2D.GraphicsPath = ElementStyleDisplay.GetBackgroundPath(style, e.NodeBounds)
                Using b As New System.Drawing.SolidBrush(If(style Is Nothing, System.Drawing.Color.White, style.BackColor))
                    e.Graphics.FillPath(b, path)
                End Using
                Using p As New System.Drawing.Pen(If(style Is Nothing, System.Drawing.Color.Gray, style.BorderColor), Math.Max(1, If(style Is Nothing, 1, style.BorderWidth)))
                    e.Graphics.DrawPath(p, path)
                End Using
            End Using
        End Sub

        Public Overridable Sub DrawCellText(ByVal e As NodeCellRendererEventArgs)
            Dim style As ElementStyle = e.Style
            Dim font As System.Drawing.Font = If(style Is Nothing OrElse style.Font Is Nothing, System.Windows.Forms.Control.DefaultFont, style.Font)
            Using sf As New System.Drawing.StringFormat()
                sf.Alignment = ToAlignment(If(style Is Nothing, eStyleTextAlignment.Center, style.TextAlignment))
                sf.LineAlignment = ToAlignment(If(style Is Nothing, eStyleTextAlignment.Center, style.TextLineAlignment))
                If style IsNot Nothing AndAlso Not style.WordWrap Then sf.FormatFlags = System.Drawing.StringFormatFlags.NoWrap
                Using b As New System.Drawing.SolidBrush(If(style Is Nothing, System.Drawing.Color.Black, style.TextColor))
                    e.Graphics.DrawString(e.Node.Text, font, b, e.Bounds, sf)
                End Using
            End Using
        End Sub

        Public Overridable Sub DrawConnector(ByVal e As ConnectorRendererEventArgs)
            Dim c As NodeConnector = e.NodeConnector
            Using p As New System.Drawing.Pen(If(c Is Nothing, System.Drawing.Color.Black, c.LineColor), Math.Max(1, If(c Is Nothing, 1, c.LineWidth)))
                If c IsNot Nothing AndAlso c.EndCap = eConnectorCap.Arrow Then p.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(4, 4)
                e.Graphics.DrawLine(p, e.FromNode.Bounds.Right, e.FromNode.Bounds.Top + e.FromNode.Bounds.Height \ 2,
                                    e.ToNode.Bounds.Left, e.ToNode.Bounds.Top + e.ToNode.Bounds.Height \ 2)
            End Using
        End Sub

        Private Shared Function ToAlignment(ByVal a As eStyleTextAlignment) As System.Drawing.StringAlignment
            Select Case a
                Case eStyleTextAlignment.Near : Return System.Drawing.StringAlignment.Near
                Case eStyleTextAlignment.Far : Return System.Drawing.StringAlignment.Far
                Case Else : Return System.Drawing.StringAlignment.Center
            End Select
        End Function
    End Class
End Namespace
