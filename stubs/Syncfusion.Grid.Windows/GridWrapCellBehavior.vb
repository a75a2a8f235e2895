' Stand-in for Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior: where the current cell goes past the end of a row.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridWrapCellBehavior
        None
        WrapRow
        NextControlInForm
        WrapGrid
        SizeToFit
        ControlText
        ' named by part 024 (PDC)
        Content = 6
        GrowCell = 7
    End Enum
End Namespace
