' Stand-in for Syncfusion.GridHelperClasses.ButtonEditCellButton: the button of a button-edit cell, as a click on it
' reports it (GridCellButtonClickedEventArgs.Button).
Namespace Syncfusion.GridHelperClasses
    Public Class ButtonEditCellButton
    End Class
End Namespace
