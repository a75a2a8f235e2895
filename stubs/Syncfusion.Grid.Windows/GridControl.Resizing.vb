' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): the resize events (raised as a column or row is resized) and the comment-indicator event.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Event ResizingColumns As EventHandler(Of GridResizingColumnsEventArgs)
        Public Event ResizingRows As EventHandler(Of GridResizingRowsEventArgs)
        Public Event DrawCommentIndicator As EventHandler(Of DrawCommentIndicatorEventArgs)

        ' A column resized on the grid (by the user, or a zoom) keeps its new width in the model.
        Protected Overrides Sub OnColumnWidthChanged(e As System.Windows.Forms.DataGridViewColumnEventArgs)
            If e.Column.Width <> Math.Max(e.Column.MinimumWidth, Model.ColWidths(e.Column.Index + 1)) Then Model.ColWidths(e.Column.Index + 1) = e.Column.Width
            MyBase.OnColumnWidthChanged(e)
            RaiseEvent ResizingColumns(Me, New GridResizingColumnsEventArgs())
        End Sub

        Protected Overrides Sub OnRowHeightChanged(e As System.Windows.Forms.DataGridViewRowEventArgs)
            MyBase.OnRowHeightChanged(e)
            RaiseEvent ResizingRows(Me, New GridResizingRowsEventArgs())
        End Sub
    End Class
End Namespace
