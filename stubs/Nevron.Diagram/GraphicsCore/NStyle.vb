' Stand-in for Nevron.GraphicsCore.NStyle: how a shape is stroked and its text written (unset parts use the view's defaults).
Namespace Nevron.GraphicsCore
    Public Class NStyle
        Public Property StrokeStyle As NStrokeStyle
        Public Property TextStyle As NTextStyle
    End Class
End Namespace
