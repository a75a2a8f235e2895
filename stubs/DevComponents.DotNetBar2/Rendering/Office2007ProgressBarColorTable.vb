' Stand-in for DevComponents.DotNetBar.Rendering.Office2007ProgressBarColorTable: the colours of a progress bar.
Namespace DevComponents.DotNetBar.Rendering
    Public Class Office2007ProgressBarColorTable
        Public Property BackgroundColors As GradientColorTable
        Public Property Chunk As GradientColorTable
        Public Property InnerBorder As System.Drawing.Color
        Public Property OuterBorder As System.Drawing.Color
    End Class
End Namespace
