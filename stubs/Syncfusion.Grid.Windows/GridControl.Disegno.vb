' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): before a cell is drawn its handlers may draw its
' background (DrawCellBackground) or the whole cell (DrawCell) themselves, cancelling that part of the grid's drawing.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl

        Public Event DrawCellBackground As EventHandler(Of GridDrawCellBackgroundEventArgs)
        Public Event DrawCell As EventHandler(Of GridDrawCellEventArgs)

        ' The parts of the cell (model numbering) the grid still draws after its handlers.
        Private Function ChiediDisegno(g As System.Drawing.Graphics, bounds As System.Drawing.Rectangle, row As Integer, col As Integer, parts As System.Windows.Forms.DataGridViewPaintParts) As System.Windows.Forms.DataGridViewPaintParts
            If row < 1 OrElse col < 1 Then Return parts
            Dim sfondo As New GridDrawCellBackgroundEventArgs(g, bounds, Model(row, col))
            RaiseEvent DrawCellBackground(Me, sfondo)
            If sfondo.Cancel Then parts = parts And Not (System.Windows.Forms.DataGridViewPaintParts.Background Or System.Windows.Forms.DataGridViewPaintParts.SelectionBackground)
            Dim cella As New GridDrawCellEventArgs(g, bounds, row, col)
            RaiseEvent DrawCell(Me, cella)
            If cella.Cancel Then parts = parts And Not (System.Windows.Forms.DataGridViewPaintParts.Background Or System.Windows.Forms.DataGridViewPaintParts.SelectionBackground Or System.Windows.Forms.DataGridViewPaintParts.ContentBackground Or System.Windows.Forms.DataGridViewPaintParts.ContentForeground)
            Return parts
        End Function
    End Class
End Namespace
