' Stand-in for Syncfusion.Windows.Forms.Diagram.PathGradientBrushStyle: the shape of a path gradient fill.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum PathGradientBrushStyle
        Rectangle
        Ellipse
    End Enum
End Namespace
