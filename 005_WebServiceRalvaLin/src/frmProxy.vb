''' <summary>Impostazioni del proxy per i servizi web (indirizzo, porta, utente, password), salvate in My.Settings.</summary>
Public Class frmProxy
    Inherits Form

    Private ReadOnly txt(3) As TextBox

    Public Sub New()
        Text = "Impostazioni proxy"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(330, 170)
        Dim etichette() As String = {"Indirizzo", "Porta", "Utente", "Password"}
        Dim valori() As String = {My.Settings.ProxyIndirizzo, My.Settings.ProxyPorta, My.Settings.ProxyUtente, My.Settings.ProxyPassword}
        For i As Integer = 0 To 3
            Controls.Add(New Label With {.Text = etichette(i), .Location = New Point(12, 15 + i * 30), .AutoSize = True})
            txt(i) = New TextBox With {.Name = "txt" & etichette(i), .Text = valori(i), .Location = New Point(90, 12 + i * 30), .Width = 225, .UseSystemPasswordChar = (i = 3)}
            Controls.Add(txt(i))
        Next
        Dim ok As New Button With {.Text = "OK", .Location = New Point(160, 135), .DialogResult = DialogResult.OK}
        Dim annulla As New Button With {.Text = "Annulla", .Location = New Point(240, 135), .DialogResult = DialogResult.Cancel}
        AddHandler ok.Click, Sub()
                                 My.Settings.ProxyIndirizzo = txt(0).Text.Trim
                                 My.Settings.ProxyPorta = txt(1).Text.Trim
                                 My.Settings.ProxyUtente = txt(2).Text.Trim
                                 My.Settings.ProxyPassword = txt(3).Text
                                 My.Settings.Save()
                             End Sub
        Controls.AddRange({ok, annulla})
        AcceptButton = ok
        CancelButton = annulla
    End Sub
End Class
