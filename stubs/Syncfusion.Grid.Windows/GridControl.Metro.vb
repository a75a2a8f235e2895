' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): the Metro colours the grid is given, kept as set.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public ReadOnly Property MetroColors As GridMetroColors

        Public Sub SetMetroStyle(colors As GridMetroColors)
            _MetroColors = colors
        End Sub
    End Class
End Namespace
