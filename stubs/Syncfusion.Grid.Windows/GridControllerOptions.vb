' Stand-in for Syncfusion.Windows.Forms.Grid.GridControllerOptions: what mouse actions the grid handles.
Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridControllerOptions
        None = 0
        ClickCells = 1
        ResizeCells = 2
        SelectCells = 4
        DragSelectRowOrColumn = 8
        OleDataSource = 16
        OleDropTarget = 32
        ExcelLikeSelection = 64
        All = 127
        DragColumnHeader = 128
        ' named by part 028 (solar)
        SetCurrentCell = 256
        Operations = 512
    End Enum
End Namespace
