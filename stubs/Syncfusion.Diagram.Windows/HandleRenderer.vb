' Stand-in for Syncfusion.Windows.Forms.Diagram.HandleRenderer: how the selection handles are drawn.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class HandleRenderer
        Public Property HandleColor As System.Drawing.Color = System.Drawing.Color.White
    End Class
End Namespace
