' Stand-in for Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment: the horizontal alignment of a cell text.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridHorizontalAlignment
        Left
        Center
        Right
    End Enum
End Namespace
