' Stand-in for Syncfusion.Windows.Forms.Grid.GridResizingColumnsEventArgs: a column being resized, with the border of the size indicator.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridResizingColumnsEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public Property SizeIndicatorBorder As GridBorder
    End Class
End Namespace
