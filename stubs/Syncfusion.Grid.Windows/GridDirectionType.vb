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
        ' named by part 024 (PDC)
        LastnNext = 9
        GoToNextCellExpandRows = 10
        GoToNextCellAppendRows = 11
    End Enum
End Namespace
