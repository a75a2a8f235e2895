' Stands in for Syncfusion.Windows.Forms.Chart.ChartLineInfo: colour, width and dash of a line; makes the pen.
Imports System.Drawing.Drawing2D
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartLineInfo
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.White
        Public Property Width As Single = 1
        Public Property DashStyle As DashStyle = DashStyle.Solid
        Public Property DashPattern As Single()
        Public Property Alignment As PenAlignment = PenAlignment.Center
        Public Property PenType As PenType = PenType.SolidColor

        ''' <summary>The line's colour (same as ForeColor).</summary>
        Public Property Color As Color
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property

        Friend Function MakePen(Optional color As Color = Nothing) As Pen
            Dim p As New Pen(If(color.IsEmpty, ForeColor, color), Width)
            p.DashStyle = DashStyle
            If DashStyle = DashStyle.Custom AndAlso DashPattern IsNot Nothing Then p.DashPattern = DashPattern
            p.Alignment = Alignment
            Return p
        End Function
    End Class
End Namespace
