' Provides a DotNetBar shape descriptor whose outer and inner shapes are both a closed rectangular
' path built by GetTriangleShape. The inner shape first shrinks the bounds by the border width on
' every side. CanDrawShape accepts any bounds.
Imports System.Drawing.Drawing2D
Imports DevComponents.DotNetBar


Public Class TriangleButtonShape
    Inherits ShapeDescriptor


    Public Overrides Function CanDrawShape(ByVal bounds As System.Drawing.Rectangle) As Boolean
        Return True
    End Function

    Public Overrides Function GetInnerShape(ByVal bounds As System.Drawing.Rectangle, ByVal borderSize As System.Int32) As Drawing2D.GraphicsPath
        ' Inflate so we can draw border inside the bounds
        bounds.Inflate(-borderSize, -borderSize)

        Dim path As GraphicsPath = GetTriangleShape(bounds)

        Return path
    End Function

    Private Shared p As Point
    Private Shared f As StringFormat = New StringFormat()
    Private Shared pf As FontFamily = New FontFamily("segoe UI")

    Public Sub New()
        f = New StringFormat()
        f.Alignment = StringAlignment.Center
        f.LineAlignment = StringAlignment.Center
    End Sub


    Private Shared Function GetTriangleShape(ByVal bounds As Rectangle) As GraphicsPath
        Dim path As GraphicsPath = New GraphicsPath

        path.AddRectangle(bounds)

        p.X = bounds.Right - 10
        p.Y = CInt(bounds.Bottom / 2)

        path.CloseAllFigures()

        Return path

    End Function

    Public Overrides Function GetShape(ByVal bounds As System.Drawing.Rectangle) As Drawing2D.GraphicsPath
        Return GetTriangleShape(bounds)
    End Function
End Class
