' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell (continued): scrolling the cell into view and the states
' of an edit being ended or the cell being left (the stand-in ends edits at once, so both are False outside them)
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCurrentCell
        Public ReadOnly Property IsInEndEdit As Boolean
        Public ReadOnly Property IsInDeactivate As Boolean

        Public Sub ScrollInView()
            If Grid Is Nothing OrElse RowIndex < 1 OrElse RowIndex > DirectCast(Grid, System.Windows.Forms.DataGridView).Rows.Count Then Return
            Grid.FirstDisplayedScrollingRowIndex = RowIndex - 1
        End Sub
    End Class
End Namespace
