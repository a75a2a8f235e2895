' Stand-in for Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior: where the current cell goes past the end of a row.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridWrapCellBehavior
        None
        WrapRow
        NextControlInForm
        WrapGrid
        SizeToFit
        ControlText
    End Enum
End Namespace
