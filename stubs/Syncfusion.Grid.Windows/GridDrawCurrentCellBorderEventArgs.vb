' Stand-in for Syncfusion.Windows.Forms.Grid.GridDrawCurrentCellBorderEventArgs: the frame of the current cell about to be drawn; Cancel leaves it out.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridDrawCurrentCellBorderEventArgs
        Inherits System.ComponentModel.CancelEventArgs
    End Class
End Namespace
