' Stand-in for Syncfusion.Windows.Forms.Grid.GridDirectionType: a direction of the current cell.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridDirectionType
        None
        Left
        Right
        Up
        Down
        Top
        Bottom
        Horizontal
        WrapCell
        NextCell
        [Next]
        Same
    End Enum
End Namespace
