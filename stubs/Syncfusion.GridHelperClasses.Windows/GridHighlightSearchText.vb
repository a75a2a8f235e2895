' Stand-in for Syncfusion.GridHelperClasses.GridHighlightSearchText: once wired to a grid, paints the cells whose text
' holds HighlightText (case-insensitive) in HighlightColor.
Namespace Syncfusion.GridHelperClasses
    Public Class GridHighlightSearchText
        Private pGriglia As System.Windows.Forms.DataGridView

        Public Property HighlightText As String = ""
        Public Property HighlightColor As System.Drawing.Color = System.Drawing.Color.Yellow

        Public Sub WireGrid(grid As Syncfusion.Windows.Forms.Grid.GridControl)
            UnwireGrid()
            pGriglia = grid
            If pGriglia IsNot Nothing Then AddHandler pGriglia.CellFormatting, AddressOf Griglia_CellFormatting
        End Sub

        Public Sub UnwireGrid()
            If pGriglia IsNot Nothing Then RemoveHandler pGriglia.CellFormatting, AddressOf Griglia_CellFormatting
            pGriglia = Nothing
        End Sub

        Private Sub Griglia_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
            If String.IsNullOrEmpty(HighlightText) OrElse e.Value Is Nothing Then Exit Sub
            If e.Value.ToString().IndexOf(HighlightText, StringComparison.OrdinalIgnoreCase) >= 0 Then e.CellStyle.BackColor = HighlightColor
        End Sub
    End Class
End Namespace
