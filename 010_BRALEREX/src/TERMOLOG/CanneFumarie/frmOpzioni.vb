' Options dialog that fills two check boxes from program settings when it is shown and writes them
' back only on OK, while Cancel closes without saving.
Imports RensaTra
Imports TERMOLOG.Archivi.Vettori
Namespace TERMOLOG.CanneFumarie
Public Class frmOpzioni
  Inherits LogicalForm


  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Registra()
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub
  Private Sub Mostra()
    On Error Resume Next
    Me.CheckBox1.Checked = Strumenti.Programma.Get_WizardCanneFumarie()
    ' The box shows the inverse of the stored setting, and Registra inverts it again, so the two
    ' stay consistent.
    chkWPInterno.Checked = Not Strumenti.Programma.UsaWpSistema_WORD()

  End Sub
  Private Sub Registra()
    ' Any failing write is skipped silently, so OK still closes the dialog.
    On Error Resume Next
    Strumenti.Programma.Set_WizardCanneFumarie(CheckBox1.Checked)
    Strumenti.Programma.Set_UsaWPSistema_WORD(Not chkWPInterno.Checked)
  End Sub

  Private Sub frmOpzioni_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    Mostra()
  End Sub
End Class
End Namespace
