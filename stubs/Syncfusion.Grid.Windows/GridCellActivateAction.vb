' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellActivateAction: when a cell goes into editing.
Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridCellActivateAction
        None = 0
        SetCurrent = 1
        ClickOnCell = 2
        DblClickOnCell = 4
        PositionCaret = 8
        SelectAll = 16
        ClickOnCellText = 32
        SingleClick = 64
        ' the grid's usual way: a double click opens the editor with the caret where clicked
        [Default] = 12
        ' a single click on the cell opens its editor
        SingleClickOnCell = 128
    End Enum
End Namespace
