' Stand-in for Syncfusion.GridHelperClasses.ButtonType: the look of the button of a button-edit cell.
Namespace Syncfusion.GridHelperClasses
    Public Enum ButtonType
        None = 0
        Ellipsis = 1
    End Enum
End Namespace
