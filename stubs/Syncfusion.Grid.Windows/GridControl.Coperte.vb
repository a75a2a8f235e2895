' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): a covered range (CoveredRanges) is drawn as one
' cell the size of the range, showing its first cell's text, as the real grid draws it; a row header shows the text of
' its row's column 0.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        ' The area of the covered range the cell lies in (within the data cells, or across the column headers), with the
        ' range's first cell; Nothing for a cell of no range.
        Private Function AreaCoperta(riga As Integer, col As Integer, cella As System.Drawing.Rectangle, ByRef primo As System.Drawing.Point) As System.Drawing.Rectangle?
            If riga < 0 OrElse col < 1 Then Return Nothing
            Dim r = Model.CoveredRanges.Ranges.FirstOrDefault(Function(g) g.RangeType = GridRangeInfoType.Cells AndAlso g.Contains(riga, col) AndAlso g.Left >= 1 AndAlso (g.Top >= 1 OrElse g.Bottom = 0) AndAlso (g.Bottom > g.Top OrElse g.Right > g.Left))
            If r Is Nothing Then Return Nothing
            Dim larga = Function(c As Integer) If(c <= Model.ColCount AndAlso Columns(c - 1).Visible, Columns(c - 1).Width, 0)
            Dim alta = Function(k As Integer) If(k = 0, ColumnHeadersHeight, If(k <= MyBase.RowCount AndAlso MyBase.Rows(k - 1).Visible, MyBase.Rows(k - 1).Height, 0))
            Dim x = cella.Left - Enumerable.Range(r.Left, col - r.Left).Sum(larga)
            Dim y = cella.Top - Enumerable.Range(r.Top, riga - r.Top).Sum(alta)
            primo = New System.Drawing.Point(r.Left, r.Top)
            Return New System.Drawing.Rectangle(x, y, Enumerable.Range(r.Left, r.Right - r.Left + 1).Sum(larga), Enumerable.Range(r.Top, r.Bottom - r.Top + 1).Sum(alta))
        End Function

        ' The part of the range's text and outer edges that falls in the cell (the graphics are clipped to it).
        Private Sub DisegnaCoperta(e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, area As System.Drawing.Rectangle, primo As System.Drawing.Point)
            Dim testo = If(primo.Y = 0, Columns(primo.X - 1).HeaderText, Convert.ToString(MyBase.Rows(primo.Y - 1).Cells(primo.X - 1).FormattedValue))
            Dim flags = System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.WordBreak
            Select Case e.CellStyle.Alignment
                Case System.Windows.Forms.DataGridViewContentAlignment.TopCenter, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, System.Windows.Forms.DataGridViewContentAlignment.BottomCenter
                    flags = flags Or System.Windows.Forms.TextFormatFlags.HorizontalCenter
                Case System.Windows.Forms.DataGridViewContentAlignment.TopRight, System.Windows.Forms.DataGridViewContentAlignment.MiddleRight, System.Windows.Forms.DataGridViewContentAlignment.BottomRight
                    flags = flags Or System.Windows.Forms.TextFormatFlags.Right
            End Select
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, testo, e.CellStyle.Font, area, e.CellStyle.ForeColor, flags)
            Using p As New System.Drawing.Pen(GridColor)
                e.Graphics.DrawRectangle(p, area.Left - 1, area.Top - 1, area.Width, area.Height)
            End Using
        End Sub

        Private Sub DisegnaIntestazioneRiga(e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, testo As String)
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, testo, e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor,
                System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.HorizontalCenter Or System.Windows.Forms.TextFormatFlags.EndEllipsis)
        End Sub
    End Class
End Namespace
