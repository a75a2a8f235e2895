' Stand-in for Syncfusion.Drawing.GradientStyle: the direction a two-colour BrushInfo blends in.
Namespace Syncfusion.Drawing
    Public Enum GradientStyle
        None
        Vertical
        Horizontal
        ForwardDiagonal
        BackwardDiagonal
    End Enum
End Namespace
