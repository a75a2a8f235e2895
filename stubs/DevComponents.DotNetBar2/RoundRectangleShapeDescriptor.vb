' Stand-in for DevComponents.DotNetBar.RoundRectangleShapeDescriptor: a rounded rectangle outline for a button.
Namespace DevComponents.DotNetBar
    Public Class RoundRectangleShapeDescriptor
        Inherits ShapeDescriptor

        Public Property CornerSize As Integer

        Public Sub New(cornerSize As Integer)
            Me.CornerSize = cornerSize
        End Sub

        ' The outline of a rectangle with corners rounded by CornerSize.
        Public Overrides Function GetShape(r As System.Drawing.Rectangle) As System.Drawing.Drawing2D.GraphicsPath
            Dim p As New System.Drawing.Drawing2D.GraphicsPath
            Dim d = Math.Max(1, Math.Min(CornerSize * 2, Math.Min(r.Width, r.Height)))
            p.AddArc(r.Left, r.Top, d, d, 180, 90)
            p.AddArc(r.Right - d, r.Top, d, d, 270, 90)
            p.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
            p.AddArc(r.Left, r.Bottom - d, d, d, 90, 90)
            p.CloseFigure()
            Return p
        End Function

        ''' <summary>Corners rounded each by its own size (top-left, top-right, bottom-left, bottom-right): the outline uses the largest.</summary>
        Public Sub New(topLeft As Integer, topRight As Integer, bottomLeft As Integer, bottomRight As Integer)
            Me.New(Math.Max(Math.Max(topLeft, topRight), Math.Max(bottomLeft, bottomRight)))
        End Sub

        ' the designer's default corner
        Public Sub New()
            Me.New(2)
        End Sub
    End Class
End Namespace
