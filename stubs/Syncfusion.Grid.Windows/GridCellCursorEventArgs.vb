' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellCursorEventArgs: asks which mouse cursor a cell shows (row and
' column counted with the headers as 0); a handler that sets Cursor and Cancel gives it.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellCursorEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer
        Public Property Cursor As System.Windows.Forms.Cursor

        Public Sub New(rowIndex As Integer, colIndex As Integer, cursor As System.Windows.Forms.Cursor)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
            Me.Cursor = cursor
        End Sub
    End Class
End Namespace
