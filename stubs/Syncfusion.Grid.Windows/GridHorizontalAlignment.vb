' Stand-in for Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment: the horizontal alignment of a cell text.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridHorizontalAlignment
        Left
        Center
        Right
        ' named by part 016 (IG)
        General = 3
    End Enum
End Namespace
