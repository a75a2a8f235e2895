' Stand-in for Syncfusion's GridControl (continued): a formula cell (cell type "FormulaCell" holding "=...") shows the
' value its formula computes, in the cell's or column's Format (as a number, set or typed, shows); its editor opens
' on the formula itself.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Protected Overrides Sub OnCellFormatting(e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim cella = Model(e.RowIndex + 1, e.ColumnIndex + 1)
            If MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex).IsInEditMode Then Return
            Dim formato = If(cella.Format <> "", cella.Format, Model.ColStyle(e.ColumnIndex + 1).Format)
            Dim d As Double
            If Not String.Equals(cella.CellType, GridCellTypeName.FormulaCell, StringComparison.OrdinalIgnoreCase) OrElse Not cella.Text.StartsWith("=") Then
                ' a number (set, or typed) shows in the Format too, as FormattedText gives it
                If formato <> "" AndAlso Double.TryParse(cella.Text, d) Then e.Value = d.ToString(formato) : e.FormattingApplied = True
                Return
            End If
            Dim valore = DirectCast(Model.CellModels(GridCellTypeName.FormulaCell), GridFormulaCellModel).Engine.Calcola(cella)
            If formato <> "" AndAlso Double.TryParse(valore, d) Then valore = d.ToString(formato)
            e.Value = valore
            e.FormattingApplied = True
        End Sub
    End Class
End Namespace
