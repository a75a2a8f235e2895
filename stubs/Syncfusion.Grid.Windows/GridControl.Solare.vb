' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): the events of rows inserted and removed through
' Rows, and the cell cursor asked for while the mouse moves over a cell.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Shadows Event RowsInserted As EventHandler(Of GridRangeInsertedEventArgs)
        Public Shadows Event RowsRemoved As EventHandler(Of GridRangeRemovedEventArgs)
        Public Event CellCursor As EventHandler(Of GridCellCursorEventArgs)

        Friend Sub RaiseRowsInserted(from As Integer, count As Integer)
            RaiseEvent RowsInserted(Me, New GridRangeInsertedEventArgs(from, count))
        End Sub

        Friend Sub RaiseRowsRemoved(from As Integer, [to] As Integer)
            RaiseEvent RowsRemoved(Me, New GridRangeRemovedEventArgs(from, [to], True))
        End Sub

        Private Sub GridControl_CellMouseMove(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Me.CellMouseMove
            Dim a As New GridCellCursorEventArgs(e.RowIndex + 1, e.ColumnIndex + 1, System.Windows.Forms.Cursors.Default)
            RaiseEvent CellCursor(Me, a)
            Cursor = If(a.Cancel AndAlso a.Cursor IsNot Nothing, a.Cursor, System.Windows.Forms.Cursors.Default)
        End Sub

        ' Whether the frozen rows and columns scroll with the others (kept; the frozen ones stay in view).
        Public Property ScrollFrozen As Boolean = True

        ' Whether code may change read-only cells (kept; the stand-in's cells take code changes anyway).
        Public Property IgnoreReadOnly As Boolean
        ' Whether control keys reach the current cell's editor (kept).
        Public Property ForwardCurrentCellControlKeyMessages As Boolean
        Public Sub EnableForwardCurrentCellControlKeyMessages(enable As Boolean)
            ForwardCurrentCellControlKeyMessages = enable
        End Sub

        ' The renderer of a cell, which gives its bounds.
        Public Function GetCellRenderer(rowIndex As Integer, colIndex As Integer) As GridTextBoxCellRenderer
            Return New GridTextBoxCellRenderer(Me, CurrentCell) With {.RowIndex = rowIndex, .ColIndex = colIndex}
        End Function
    End Class
End Namespace
