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
        ' named by 021 (the diagnosis fuel grid)
        MouseLeftDown = 1024
        SelectRange = 2048
        MoveCells = 4096
        DragDropCells = 8192
        ProcessEnterKey = 16384
        MouseWheel = 32768
        ' named by 021's window dialog (shading grid)
        MoveCurrentCell = 65536
        MouseDownSelect = 131072
        NativeDrag = 262144
        ' named by 021's heat-loss table
        DragSelectCells = 524288
        ' named by 021's generation results grid
        Selection = 1048576
        [Default] = 2097152
        AccelerateScrolling = 4194304
        CellTips = 8388608
    End Enum
End Namespace
