' Stand-in for Syncfusion.Windows.Forms.Grid.GridBordersInfo: the four borders of a cell.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridBordersInfo
        Public Property Left As GridBorder
        Public Property Right As GridBorder
        Public Property Top As GridBorder
        Public Property Bottom As GridBorder
    End Class
End Namespace
