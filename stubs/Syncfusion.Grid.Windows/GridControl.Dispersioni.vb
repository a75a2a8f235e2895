' Stand-in for Syncfusion's GridControl (continued): scrolls the grid so that a row is the first shown.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Sub SetTopRow(row As Integer)
            TopRowIndex = row
        End Sub
    End Class
End Namespace
