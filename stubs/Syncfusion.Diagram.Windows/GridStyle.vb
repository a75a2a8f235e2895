' Stand-in for Syncfusion.Windows.Forms.Diagram.GridStyle: how the view's grid is drawn.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum GridStyle
        Point
        Line
    End Enum
End Namespace
