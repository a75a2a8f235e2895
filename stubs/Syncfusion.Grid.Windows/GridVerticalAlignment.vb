' Stand-in for Syncfusion.Windows.Forms.Grid.GridVerticalAlignment: the vertical alignment of a cell text.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridVerticalAlignment
        Top
        Middle
        Bottom
    End Enum
End Namespace
