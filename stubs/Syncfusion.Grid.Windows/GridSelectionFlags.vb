' Stand-in for Syncfusion.Windows.Forms.Grid.GridSelectionFlags: what the user may select.
Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridSelectionFlags
        None = 0
        Cell = 1
        Row = 2
        Column = 4
        Table = 8
        Multiple = 16
        Shift = 32
        Keyboard = 64
        AlphaBlend = 128
        Any = 255
    End Enum
End Namespace
