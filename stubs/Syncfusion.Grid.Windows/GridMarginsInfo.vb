' Stand-in for Syncfusion.Windows.Forms.Grid.GridMarginsInfo: the space between a cell's edges and its text.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridMarginsInfo
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
    End Class
End Namespace
