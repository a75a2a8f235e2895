' Stand-in for Nevron.Diagram.WinForm.NDrawingView: shows a drawing with GDI+ (1D shapes as lines, 2D shapes as rectangles, texts centred); a right click opens the context menu builder's menu for the shape under the mouse.
Namespace Nevron.Diagram.WinForm
    Public Class NDrawingView
        Inherits Control
        Private mDocument As NDrawingDocument

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            BackColor = Color.White
        End Sub

        Public Property Document As NDrawingDocument
            Get
                Return mDocument
            End Get
            Set(value As NDrawingDocument)
                mDocument = value
                Invalidate()
            End Set
        End Property

        Public Property ContextMenuBuilder As NDiagramContextMenuBuilder
        ''' <summary>The commands context menus offer, found by id.</summary>
        Public ReadOnly Property ButtonCommands As New List(Of Commands.NDiagramButtonCommand)

        Private Function Shapes() As IEnumerable(Of NShape)
            Return mDocument.Layers.SelectMany(Function(l) l.Children(Nothing).OfType(Of NShape)())
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mDocument Is Nothing Then Return
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            For Each shape As NShape In Shapes()
                Dim b As RectangleF = shape.Bounds
                Dim stroke As GraphicsCore.NStrokeStyle = If(shape.Style.StrokeStyle, New GraphicsCore.NStrokeStyle(1, ForeColor, Drawing2D.DashStyle.Solid))
                Using pen As New Pen(stroke.Color, Math.Max(stroke.Width, 1))
                    If stroke.Pattern <= Drawing2D.DashStyle.DashDotDot Then pen.DashStyle = stroke.Pattern
                    If shape.ShapeType = ShapeType.Shape1D Then
                        e.Graphics.DrawLine(pen, b.Left, b.Top, b.Right, b.Bottom)
                    ElseIf Not TypeOf shape Is NTextShape Then
                        e.Graphics.DrawRectangle(pen, b.X, b.Y, b.Width, b.Height)
                    End If
                End Using
                If Not String.IsNullOrEmpty(shape.Text) Then
                    Using format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                        e.Graphics.DrawString(shape.Text.Replace("<br>", vbLf), If(shape.Style.TextStyle?.Font, Font), Brushes.Black, b.X + b.Width / 2, b.Y + b.Height / 2, format)
                    End Using
                End If
            Next
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Right OrElse ContextMenuBuilder Is Nothing OrElse mDocument Is Nothing Then Return
            Dim hit As NShape = Shapes().LastOrDefault(Function(s) RectangleF.FromLTRB(Math.Min(s.Bounds.Left, s.Bounds.Right) - 3, Math.Min(s.Bounds.Top, s.Bounds.Bottom) - 3, Math.Max(s.Bounds.Left, s.Bounds.Right) + 3, Math.Max(s.Bounds.Top, s.Bounds.Bottom) + 3).Contains(e.Location))
            ContextMenuBuilder.View = Me
            ContextMenuBuilder.BuildContextMenu(hit).Show(Me, e.Location)
        End Sub
    End Class
End Namespace
