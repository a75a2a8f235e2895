' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): Left and Right move the current cell to the next
' shown column past the hidden ones, scrolling it into view, as the real grid does (the base grid stopped at a hidden
' column, so a grid scrolled sideways never came back to its first columns).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Protected Overrides Function ProcessDataGridViewKey(e As System.Windows.Forms.KeyEventArgs) As Boolean
            If (e.KeyCode = System.Windows.Forms.Keys.Left OrElse e.KeyCode = System.Windows.Forms.Keys.Right) AndAlso e.Modifiers = System.Windows.Forms.Keys.None AndAlso MyBase.CurrentCell IsNot Nothing AndAlso Not IsCurrentCellInEditMode Then
                Dim passo = If(e.KeyCode = System.Windows.Forms.Keys.Left, -1, 1)
                Dim c = MyBase.CurrentCell.ColumnIndex + passo
                While c >= 0 AndAlso c < ColumnCount AndAlso Not Columns(c).Visible
                    c += passo
                End While
                If c < 0 OrElse c >= ColumnCount Then Return True
                MyBase.CurrentCell = MyBase.Rows(MyBase.CurrentCell.RowIndex).Cells(c)
                Dim x = Enumerable.Range(0, c).Where(Function(k) Columns(k).Visible).Sum(Function(k) Columns(k).Width)
                Dim largo = ClientSize.Width - If(RowHeadersVisible, RowHeadersWidth, 0) - If(VerticalScrollBar.Visible, VerticalScrollBar.Width, 0)
                If x < HorizontalScrollingOffset Then
                    HorizontalScrollingOffset = x
                ElseIf x + Columns(c).Width > HorizontalScrollingOffset + largo Then
                    HorizontalScrollingOffset = Math.Max(0, x + Columns(c).Width - largo)
                End If
                Return True
            End If
            Return MyBase.ProcessDataGridViewKey(e)
        End Function
    End Class
End Namespace
