' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): a cell's text stands its TextMargins off the cell's
' edges (a row indented with a left margin of 20 shows its text 20 px in).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Private Sub MarginiTesto(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles MyBase.CellFormatting
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim m = Model(e.RowIndex + 1, e.ColumnIndex + 1).TextMargins
            e.CellStyle.Padding = New System.Windows.Forms.Padding(m.Left, m.Top, m.Right, m.Bottom)
        End Sub
    End Class
End Namespace
