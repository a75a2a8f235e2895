' Dialog that starts its embedded control loading once the form is shown; OK has that control save
' before closing with an OK result, while Cancel closes without saving.
Namespace BonusFiscali
Public Class frmSupOsservatorioAdE

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        Me.CtrSupOsservatorioAdE1.New_Load()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.CtrSupOsservatorioAdE1.Registra()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
