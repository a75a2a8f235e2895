' Stand-in for Syncfusion.Windows.Forms.VerticalAlignment: the vertical place of a caption.
Namespace Syncfusion.Windows.Forms
    Public Enum VerticalAlignment
        Top
        Middle
        Bottom
        ' 006's home window names the middle Center
        Center = 3
    End Enum
End Namespace
