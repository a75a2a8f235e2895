' Stand-in for DevComponents.DotNetBar.ShapeDescriptor: the outline of a button (its Shape); subclasses give the path.
Namespace DevComponents.DotNetBar
    Public MustInherit Class ShapeDescriptor
        Public MustOverride Function GetShape(bounds As System.Drawing.Rectangle) As System.Drawing.Drawing2D.GraphicsPath

        ''' <summary>The outline inside a border of the given size (by default the outline of the shrunk bounds).</summary>
        Public Overridable Function GetInnerShape(bounds As System.Drawing.Rectangle, borderSize As Integer) As System.Drawing.Drawing2D.GraphicsPath
            bounds.Inflate(-borderSize, -borderSize)
            Return GetShape(bounds)
        End Function

        Public Overridable Function CanDrawShape(bounds As System.Drawing.Rectangle) As Boolean
            Return bounds.Width > 0 AndAlso bounds.Height > 0
        End Function
    End Class
End Namespace
