Public Class frmTicket_TerminiECondizioni

  Public EseguiControllo As Boolean      'Segnala se va eseguito il controllo sulla chiusura della maschera se non è stato accettato
  Private accettato As Boolean        'Segnala se le condizioni d'uso sono state accettate


  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' Errors are skipped, so a failed folder lookup or write still sets OK and closes the dialog.
    On Error Resume Next
    'Salvo il testo che è stato accettato
    accettato = True
    Dim DesktopFolder = Programma.Folder_My(True)
    Dim pFileName As String = IO.Path.Combine(DesktopFolder, "TerminiECondizioniTicket.txt")
    ' The first write overwrites the file, so it keeps only the latest acceptance: a timestamp
    ' line and a blank line. The next write appends the document text below them.
    My.Computer.FileSystem.WriteAllText(pFileName, String.Format("Condizioni d'uso del servizio Cloud accettate il: {0}", Now.ToString) & vbCrLf & vbCrLf, False)
    My.Computer.FileSystem.WriteAllText(pFileName, TextControl1.Text, True)
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub frmCloud_TerminiECondizioni_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    'Verifica se è necessario uscire solo se l'utente ha accettato le condizioni d'uso
    If EseguiControllo And Not accettato = True Then
      MsgBox(My.Resources.Per_poter_condividere_un_file_, MsgBoxStyle.Information, My.Resources.Attenzione)
      Exit Sub
    End If
  End Sub

  Private Sub frmCloud_TerminiECondizioni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    On Error Resume Next
    Dim pNomeArchivio As String = IO.Path.Combine(Programma.Folder_Eseguibile_Archivi, "2014_06_Termini_e_Condizioni_Logical_Cloud.doc")
    ' If loading fails the editor stays empty, and accepting then saves only the timestamp header.
    TextControl1.Load(pNomeArchivio, TXTextControl.StreamType.MSWord)
  End Sub

  Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    On Error Resume Next
    TextControl1.Print(Me.Text)
  End Sub

  Private Sub chkAccetto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccetto.CheckedChanged
    ' OK stays clickable only while the box is ticked, so the terms can be saved only after
    ' explicit acceptance.
    OK_Button.Enabled = chkAccetto.Checked
  End Sub
End Class
