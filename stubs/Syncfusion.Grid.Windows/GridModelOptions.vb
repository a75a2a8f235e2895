' Stand-in for Syncfusion.Windows.Forms.Grid.GridModelOptions: the behaviour settings of a model.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridModelOptions
        Public Property WrapCellBehavior As GridWrapCellBehavior

        Public Property NumberedRowHeaders As Boolean = True
        Public Property NumberedColHeaders As Boolean = True
        ' named by 021's structure panels: the cells' border style and the controller settings (kept as set)
        Public Property DefaultGridBorderStyle As GridBorderStyle
        ' named by 021's structure window: the mouse actions the grid handles (kept as set)
        Public Property ControllerOptions As GridControllerOptions
    End Class
End Namespace
