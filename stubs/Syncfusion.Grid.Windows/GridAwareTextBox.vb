' Stand-in for Syncfusion.Windows.Forms.Grid.GridAwareTextBox: a text box that shows and edits the current cell of the grid it is wired to.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridAwareTextBox
        Inherits System.Windows.Forms.TextBox
        Private pGriglia As GridControl
        Public Sub WireGrid(grid As GridControl)
            If pGriglia IsNot Nothing Then RemoveHandler pGriglia.CurrentCellActivated, AddressOf Aggiorna
            pGriglia = grid
            If pGriglia IsNot Nothing Then AddHandler pGriglia.CurrentCellActivated, AddressOf Aggiorna
        End Sub
        Private Sub Aggiorna(sender As Object, e As EventArgs)
            Dim c = CType(pGriglia, System.Windows.Forms.DataGridView).CurrentCell
            Text = If(c Is Nothing OrElse c.Value Is Nothing, "", c.Value.ToString())
        End Sub

        Public Property AutoSuggestFormula As Boolean
        Public Property DisabledBackColor As System.Drawing.Color
        Public Property EnabledBackColor As System.Drawing.Color
    End Class
End Namespace
