' Stand-in for Syncfusion's GridControl (continued): TransparentBackground, kept as set (the stand-in paints its own background).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Property TransparentBackground As Boolean
    End Class
End Namespace
