' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): CurrentCellChanged, raised as the real grid raises it,
' when the content of the current cell changes (text typed or chosen in its editor, a check box turned over), not when
' the current cell moves (as the DataGridView's event of that name is).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Shadows Event CurrentCellChanged As EventHandler
        ' The editor is the user's from when it is shown (its text set for the cell before it no change of the cell's).
        Private editorMostrato As Boolean

        Private Sub MostraEditor(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles MyBase.EditingControlShowing
            RemoveHandler e.Control.TextChanged, AddressOf TestoEditorCambiato
            AddHandler e.Control.TextChanged, AddressOf TestoEditorCambiato
            editorMostrato = True
        End Sub

        Private Sub ModificaFinita(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles MyBase.CellEndEdit
            editorMostrato = False
        End Sub

        Private Sub TestoEditorCambiato(sender As Object, e As EventArgs)
            If editorMostrato AndAlso IsCurrentCellInEditMode Then RaiseEvent CurrentCellChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub ContenutoCambiato()
            RaiseEvent CurrentCellChanged(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
