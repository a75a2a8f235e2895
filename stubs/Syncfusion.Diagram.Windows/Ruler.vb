' Stand-in for Syncfusion.Windows.Forms.Diagram.Ruler: a ruler of the diagram control.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class Ruler
        Public Property BackgroundColor As System.Drawing.Color = System.Drawing.Color.White
    End Class
End Namespace
