' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): LostFocus as the real grid raises it, when the focus
' leaves the grid, not when it moves into the grid's own cell editor (the callers end the edit on LostFocus).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Private fuocoAlSuoEditor As Boolean

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            If m.Msg = &H8 Then ' WM_KILLFOCUS: its WParam is the window that takes the focus
                Dim verso = System.Windows.Forms.Control.FromHandle(m.WParam)
                fuocoAlSuoEditor = verso IsNot Nothing AndAlso verso IsNot Me AndAlso Contains(verso)
            End If
            MyBase.WndProc(m)
            fuocoAlSuoEditor = False
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            If Not fuocoAlSuoEditor Then MyBase.OnLostFocus(e)
        End Sub

        Private Sub SeguiFuocoEditor(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles MyBase.EditingControlShowing
            RemoveHandler e.Control.LostFocus, AddressOf EditorPerdeFuoco
            AddHandler e.Control.LostFocus, AddressOf EditorPerdeFuoco
        End Sub

        ' The editor giving the focus to a control outside the grid is the grid losing it.
        Private Sub EditorPerdeFuoco(sender As Object, e As EventArgs)
            BeginInvoke(New Action(Sub() If Not ContainsFocus Then MyBase.OnLostFocus(EventArgs.Empty)))
        End Sub
    End Class
End Namespace
