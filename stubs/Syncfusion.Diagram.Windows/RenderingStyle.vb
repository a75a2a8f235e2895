' Stand-in for Syncfusion.Windows.Forms.Diagram.RenderingStyle: the drawing quality of the model.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class RenderingStyle
        Public Property InterpolationMode As System.Drawing.Drawing2D.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default
        Public Property SmoothingMode As System.Drawing.Drawing2D.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Public Property TextRenderingHint As System.Drawing.Text.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
    End Class
End Namespace
