' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): a cell the user may not edit
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Property [ReadOnly] As Boolean
    End Class
End Namespace
