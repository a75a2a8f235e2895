' Stand-in for Syncfusion.Windows.Forms.Grid.GridBorder: one side of a cell's border (style, colour, weight).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridBorder
        Public ReadOnly Property Style As GridBorderStyle
        Public ReadOnly Property Color As System.Drawing.Color
        Public ReadOnly Property Weight As GridBorderWeight

        Public Sub New(style As GridBorderStyle, Optional color As System.Drawing.Color = Nothing, Optional weight As GridBorderWeight = GridBorderWeight.Thin)
            Me.Style = style
            Me.Color = color
            Me.Weight = weight
        End Sub
    End Class
End Namespace
