' Stand-in for DevComponents.Tree.ElementStyleDisplay: the outline of a style's box (square or with rounded corners).
Namespace DevComponents.Tree
    Public NotInheritable Class ElementStyleDisplay
        Private Sub New()
        End Sub

        Public Shared Function GetBackgroundPath(ByVal style As ElementStyle, ByVal bounds As System.Drawing.Rectangle) As System.Drawing.Drawing2D.GraphicsPath
            Dim path As New System.Drawing.Drawing2D.GraphicsPath()
            Dim d As Integer = 0
            If style IsNot Nothing AndAlso style.CornerType = eCornerType.Rounded Then d = Math.Min(style.CornerDiameter, Math.Min(bounds.Width, bounds.Height))
            If d <= 0 Then
                path.AddRectangle(bounds)
            Else
                path.AddArc(bounds.Left, bounds.Top, d, d, 180, 90)
                path.AddArc(bounds.Right - d, bounds.Top, d, d, 270, 90)
                path.AddArc(bounds.Right - d, bounds.Bottom - d, d, d, 0, 90)
                path.AddArc(bounds.Left, bounds.Bottom - d, d, d, 90, 90)
                path.CloseFigure()
            End If
            Return path
        End Function
    End Class
End Namespace
