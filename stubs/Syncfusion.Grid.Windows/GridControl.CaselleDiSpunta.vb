' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): check box cells (the cell's type, or its column's, is
' "CheckBox") show a box, ticked when the cell holds its checked value; a click raises CheckBoxClick, with the cell still
' holding the value from before the click, and then (unless a handler cancels it) turns the value over and raises
' CurrentCellChanged.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Private Function CasellaDiSpunta(row As Integer, col As Integer) As Boolean
            If row < 1 OrElse col < 1 Then Return False
            Dim tipo = Model(row, col).CellType
            If String.Equals(tipo, "TextBox", StringComparison.OrdinalIgnoreCase) Then tipo = Model.ColStyle(col).CellType
            Return String.Equals(tipo, "CheckBox", StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function OpzioniSpunta(row As Integer, col As Integer) As GridCheckBoxCellInfo
            Return If(If(Model(row, col).CheckBoxOptions, Model.ColStyle(col).CheckBoxOptions), New GridCheckBoxCellInfo("True", "False", "", False))
        End Function

        Private Function Spuntata(row As Integer, col As Integer) As Boolean
            Return String.Equals(Model(row, col).Text, OpzioniSpunta(row, col).CheckedValue, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Sub DisegnaSpunta(g As System.Drawing.Graphics, bounds As System.Drawing.Rectangle, row As Integer, col As Integer)
            Dim lato = Math.Min(15, Math.Min(bounds.Width, bounds.Height) - 2)
            If lato < 4 Then Return
            Dim r As New System.Drawing.Rectangle(bounds.Left + (bounds.Width - lato) \ 2, bounds.Top + (bounds.Height - lato) \ 2, lato, lato)
            System.Windows.Forms.ControlPaint.DrawCheckBox(g, r, If(Spuntata(row, col), System.Windows.Forms.ButtonState.Checked, System.Windows.Forms.ButtonState.Normal) Or System.Windows.Forms.ButtonState.Flat)
        End Sub

        Private Sub CliccaSpunta(row As Integer, col As Integer)
            Dim a As New GridCellClickEventArgs(row, col, Nothing)
            RaiseEvent CheckBoxClick(Me, a)
            If a.Cancel Then Return
            Dim o = OpzioniSpunta(row, col)
            Model(row, col).Text = If(Spuntata(row, col), o.UncheckedValue, o.CheckedValue)
            InvalidateCell(col - 1, row - 1)
            ContenutoCambiato()
        End Sub
    End Class
End Namespace
