' Stand-in for Syncfusion.Windows.Forms.Grid.GridShowButtons: when a cell shows its buttons.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridShowButtons
        Hide
        Show
        ShowCurrentRow
        ShowCurrentCell
        Floating
    End Enum
End Namespace
