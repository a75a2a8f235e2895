''' <summary>
''' L'utente che firma i disegni: nome e immagine (logo), tenuti in frmMain.Utente/Utente_Immagine e scritti, come il
''' programma li rilegge all'avvio, in sostenibilita.txt della cartella INI ("nome;immagine").
''' </summary>
Public Class frmUtente
    Inherits System.Windows.Forms.Form

    Private ReadOnly txtNome As New TextBox With {.Left = 110, .Top = 15, .Width = 300}
    Private ReadOnly txtImmagine As New TextBox With {.Left = 110, .Top = 50, .Width = 260}
    Private WithEvents btnSfoglia As New Button With {.Left = 375, .Top = 49, .Width = 35, .Text = "..."}
    Private WithEvents btnOk As New Button With {.Left = 250, .Top = 95, .Width = 75, .Text = "OK", .DialogResult = DialogResult.OK}
    Private ReadOnly btnAnnulla As New Button With {.Left = 335, .Top = 95, .Width = 75, .Text = "Annulla", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Utente"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(430, 135)
        Controls.Add(New Label With {.Left = 10, .Top = 18, .AutoSize = True, .Text = "Nome"})
        Controls.Add(New Label With {.Left = 10, .Top = 53, .AutoSize = True, .Text = "Immagine (logo)"})
        Controls.AddRange(New Control() {txtNome, txtImmagine, btnSfoglia, btnOk, btnAnnulla})
        AcceptButton = btnOk
        CancelButton = btnAnnulla
        txtNome.Text = frmMain.Utente
        txtImmagine.Text = frmMain.Utente_Immagine
    End Sub

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        Using od As New OpenFileDialog With {.Filter = "Immagini|*.png;*.jpg;*.jpeg;*.bmp;*.gif"}
            If od.ShowDialog(Me) = DialogResult.OK Then txtImmagine.Text = od.FileName
        End Using
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        On Error Resume Next
        frmMain.Utente = txtNome.Text
        frmMain.Utente_Immagine = txtImmagine.Text
        System.IO.File.WriteAllText(System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "sostenibilita.txt"), txtNome.Text & ";" & txtImmagine.Text)
    End Sub
End Class
