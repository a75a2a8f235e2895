' Dialog that asks for the name under which a schedule model is saved: the nome property reads and
' writes the text box directly, and the dialog closes with OK only when that name is non-empty.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
Public Class FrmSalvaModelloSchedule

#Region "Property"
   Property nome() As String
      Get
         nome = txtNome.Text
      End Get
      Set(ByVal value As String)
         txtNome.Text = value
      End Set
   End Property
#End Region

#Region "Evento"
   Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
      ' An empty name leaves the dialog open with no result set, so a caller that gets OK can rely
      ' on nome holding text.
      If nome = "" Then
         MsgBox("Inserisci il nome del profilo", MsgBoxStyle.Information, My.Resources.Attenzione)
         Exit Sub
      End If
      Me.DialogResult = DialogResult.OK
      Me.Close()
   End Sub

   Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
      Me.DialogResult = DialogResult.Cancel
      Me.Close()
   End Sub
#End Region
End Class
End Namespace
