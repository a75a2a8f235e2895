' Stand-in for Syncfusion.Windows.Forms.Grid.GridColHiddenCollection: the grid's hidden columns as entries; adding hides one,
' clearing shows them all.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridColHiddenCollection
        Private ReadOnly grid As GridControl
        Public Sub New(grid As GridControl)
            Me.grid = grid
        End Sub
        Public Sub Add(entry As GridColHidden)
            grid.HideCols(entry.Index) = True
            grid.Refresh()
        End Sub
        Public Sub Clear()
            For c = 1 To grid.Model.ColCount
                grid.HideCols(c) = False
            Next
            grid.Refresh()
        End Sub
    End Class
End Namespace
