' Stand-in for Syncfusion.Drawing.BrushInfo: the fill of a cell or panel, kept as its (first) colour.
Namespace Syncfusion.Drawing
    Public Class BrushInfo
        Public ReadOnly Property BackColor As System.Drawing.Color

        Public Sub New()
        End Sub

        Public Sub New(color As System.Drawing.Color)
            BackColor = color
            ForeColor = color
        End Sub

        Public Sub New(style As GradientStyle, color As System.Drawing.Color, color2 As System.Drawing.Color)
            BackColor = color
            ForeColor = color
        End Sub

        ' named by part 028 (solar): a hatch of foreColor over backColor, kept as its back colour
        Public Sub New(style As PatternStyle, foreColor As System.Drawing.Color, backColor As System.Drawing.Color)
            Me.BackColor = backColor
            Me.ForeColor = foreColor
        End Sub

        ' named by 021 (signature charts): the first colour of the fill (a pattern's fore colour; a plain fill's colour)
        Public ReadOnly Property ForeColor As System.Drawing.Color
    End Class
End Namespace
