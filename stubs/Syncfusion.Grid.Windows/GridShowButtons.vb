' Stand-in for Syncfusion.Windows.Forms.Grid.GridShowButtons: when a cell shows its buttons.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridShowButtons
        Hide
        Show
        ShowCurrentRow
        ShowCurrentCell
        Floating
        ' named by part 024 (PDC)
        OnCellMouseOver = 5
    End Enum
End Namespace
