' Stand-in for Syncfusion.Windows.Forms.Grid.GridCutPasteEventArgs: a paste from the clipboard; Handled tells the grid a handler did it, Result whether it worked.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCutPasteEventArgs
        Inherits System.EventArgs

        Public Property Handled As Boolean
        Public Property Result As Boolean
    End Class
End Namespace
