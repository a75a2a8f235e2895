' Stand-in for Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions: how the current cell is moved.
Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridSetCurrentCellOptions
        None = 0
        SetFocus = 1
        ScrollInView = 2
        SelectCurrentCellContent = 4
        SelectCurrentCell = 8
        MoveAcross = 16
        ' moving may go into a cell whose editor then opens
        AllowEnter = 32
        ' named by 021's structure window (IG)
        Activate = 64
        ' the whole row of the new current cell is selected (named by 021's structure window)
        SelectEntireRow = 128
        ' the move comes from a single click, or from the Tab key (named by 021's structure panel)
        SingleClick = 256
        TabSelect = 512
        ' the move comes from keys typed into the grid (named by 021's unheated-zone panel)
        SendKeys = 1024
    End Enum
End Namespace
