' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo: one cell of a grid, holding its text.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridStyleInfo
        Public Property Text As String = ""
    End Class
End Namespace
