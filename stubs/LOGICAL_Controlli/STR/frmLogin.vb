' Stand-in for LOGICAL_Controlli.STR.frmLogin: logs in to the STR cloud with the user's stored data (TentaLogin) or
' with what the user types; when the login is to be remembered its session is kept in %TEMP%/biscottini.txt.
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_Strumenti

Namespace STR
    Public Class frmLogin
        Inherits Form

        Private ReadOnly txtLicenza As New TextBox With {.Top = 10, .Left = 100, .Width = 200}
        Private ReadOnly txtUtente As New TextBox With {.Top = 40, .Left = 100, .Width = 200}
        Private ReadOnly txtPassword As New TextBox With {.Top = 70, .Left = 100, .Width = 200, .UseSystemPasswordChar = True}
        Private WithEvents btnOk As New Button With {.Text = "Accedi", .Top = 105, .Left = 140}
        Private ReadOnly btnAnnulla As New Button With {.Text = "Annulla", .Top = 105, .Left = 225, .DialogResult = DialogResult.Cancel}

        Public Sub New()
            Text = "Login al cloud STR Team System"
            ClientSize = New Size(320, 140)
            StartPosition = FormStartPosition.CenterScreen
            Dim d As DatiUtenteSTR = clGlobal.DatiUtente(True)
            txtLicenza.Text = d.STR_Licenza.ToString
            txtUtente.Text = d.STR_Username
            txtPassword.Text = d.STR_Password
            Controls.AddRange({New Label With {.Text = "Licenza", .Top = 13, .Left = 10}, txtLicenza,
                               New Label With {.Text = "Utente", .Top = 43, .Left = 10}, txtUtente,
                               New Label With {.Text = "Password", .Top = 73, .Left = 10}, txtPassword, btnOk, btnAnnulla})
            AcceptButton = btnOk
            CancelButton = btnAnnulla
        End Sub

        ''' <summary>Logs in with the stored user data, without showing anything.</summary>
        Public Function TentaLogin() As Boolean
            Dim d As DatiUtenteSTR = clGlobal.DatiUtente(True)
            If Not clCPM.Login(d.STR_Licenza, d.STR_Username, d.STR_Password) Then Return False
            If d.STR_salvaCredenziali Then IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetTempPath, "biscottini.txt"), clCPM.Token.Sessione)
            Return True
        End Function

        Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
            Dim d As DatiUtenteSTR = clGlobal.DatiUtente()
            d.STR_Licenza = CInt(Val(txtLicenza.Text))
            d.STR_Username = txtUtente.Text
            d.STR_Password = txtPassword.Text
            clGlobal.SalvaDatiUtente()
            If TentaLogin() Then
                DialogResult = DialogResult.OK
            Else
                MessageBox.Show("Licenza, utente o password non validi", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Sub
    End Class
End Namespace
