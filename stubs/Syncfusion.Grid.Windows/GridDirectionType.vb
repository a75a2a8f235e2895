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
        ' named by part 024 (PDC)
        LastnNext = 12
        GoToNextCellExpandRows = 13
        GoToNextCellAppendRows = 14
        ' named by part 028 (solar)
        _Next = 15
        ' named by 021's structure panels
        NextCellInRow = 16
        Tab = 17
        ' named by 021 (the diagnosis fuel grid)
        NotDefined = 18
        ' named by 021's window dialog (shading grid)
        [Loop] = 19
        ' named by 021's result grids (Enter goes to the next row)
        NextRow = 20
    End Enum
End Namespace
