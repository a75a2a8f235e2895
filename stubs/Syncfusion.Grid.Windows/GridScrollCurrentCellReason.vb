' Stand-in for Syncfusion.Windows.Forms.Grid.GridScrollCurrentCellReason: why the current cell is scrolled into view (flags).
Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridScrollCurrentCellReason
        None = 0
    End Enum
End Namespace
