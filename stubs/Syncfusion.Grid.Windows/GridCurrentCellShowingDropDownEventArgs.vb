' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCellShowingDropDownEventArgs: a combo cell about to open its list; cancelling keeps it closed.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrentCellShowingDropDownEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Public Property Size As System.Drawing.Size
    End Class
End Namespace
