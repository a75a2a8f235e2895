' Stand-in for Syncfusion.Windows.Forms.Grid.GridCommandStack: the undo stack of a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCommandStack
        Public Property Enabled As Boolean = True
    End Class
End Namespace
