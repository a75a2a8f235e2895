' Stand-in for Syncfusion.Windows.Forms.Grid.GridModelOptions: the behaviour settings of a model.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridModelOptions
        Public Property WrapCellBehavior As GridWrapCellBehavior

        Public Property NumberedRowHeaders As Boolean = True
        Public Property NumberedColHeaders As Boolean = True
    End Class
End Namespace
