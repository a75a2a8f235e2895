' Stand-in for Syncfusion.Windows.Forms.VerticalAlignment: the vertical place of a caption.
Namespace Syncfusion.Windows.Forms
    Public Enum VerticalAlignment
        Top
        Middle
        Bottom
    End Enum
End Namespace
