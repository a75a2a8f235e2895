' Stand-in for Syncfusion.Windows.Forms.Grid.GridModelOptions: the behaviour settings of a model.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridModelOptions
        Public Property WrapCellBehavior As GridWrapCellBehavior
    End Class
End Namespace
