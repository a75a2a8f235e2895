' Stand-in for Syncfusion.Windows.Forms.Diagram.LineStyle: the colour, width and dashes of a node's outline.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class LineStyle
        Public Property LineColor As System.Drawing.Color = System.Drawing.Color.Black
        Public Property LineWidth As Single = 1
        Public Property DashPattern As Single()
    End Class
End Namespace
