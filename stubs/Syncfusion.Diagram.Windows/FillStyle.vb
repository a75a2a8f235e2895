' Stand-in for Syncfusion.Windows.Forms.Diagram.FillStyle: the fill of a node (colour, second colour, gradient shape).
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class FillStyle
        Public Property Color As System.Drawing.Color = System.Drawing.Color.White
        Public Property ForeColor As System.Drawing.Color = System.Drawing.Color.Black
        Public Property PathBrushStyle As PathGradientBrushStyle
    End Class
End Namespace
