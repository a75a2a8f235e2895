' Stand-in for Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellModel: the spin cell type of a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridNumericUpDownCellModel
        Public Property AcceptAlphaKeys As Boolean = True
    End Class
End Namespace
