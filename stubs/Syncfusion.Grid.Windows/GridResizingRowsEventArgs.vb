' Stand-in for Syncfusion.Windows.Forms.Grid.GridResizingRowsEventArgs: a row being resized, with the border of the size indicator.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridResizingRowsEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public Property SizeIndicatorBorder As GridBorder
    End Class
End Namespace
