' Stand-in for LOGICAL_Controlli.STR.FrmLicenza: asks the STR cloud licence number, CPM or Computi in Cloud, and whether to remember the login.
Namespace STR
    Public Class FrmLicenza
        Inherits Form

        Public licenza As Integer
        Public usaCPM As Boolean
        Public ricordaLogin As Boolean

        Private ReadOnly txtLicenza As New TextBox With {.Top = 40, .Left = 100, .Width = 100}
        Private ReadOnly chkCPM As New CheckBox With {.Text = "CPM (altrimenti Computi in Cloud)", .Top = 70, .Left = 10, .Width = 300}
        Private ReadOnly chkRicorda As New CheckBox With {.Text = "Ricorda il login", .Top = 95, .Left = 10, .Width = 300}
        Private WithEvents btnOk As New Button With {.Text = "OK", .Top = 125, .Left = 140}

        Public Sub New(ByVal erroreLogin As Boolean)
            Text = "Licenza STR Team System"
            ClientSize = New Size(320, 160)
            StartPosition = FormStartPosition.CenterScreen
            Dim btnAnnulla As New Button With {.Text = "Annulla", .Top = 125, .Left = 225, .DialogResult = DialogResult.Cancel}
            Controls.AddRange({New Label With {.Text = If(erroreLogin, "Il login non è riuscito: controlla la licenza", ""), .Top = 10, .Left = 10, .Width = 300, .ForeColor = Color.DarkRed},
                               New Label With {.Text = "Licenza", .Top = 43, .Left = 10}, txtLicenza, chkCPM, chkRicorda, btnOk, btnAnnulla})
            AcceptButton = btnOk
            CancelButton = btnAnnulla
        End Sub

        Protected Overrides Sub OnShown(e As EventArgs)
            txtLicenza.Text = licenza.ToString
            chkCPM.Checked = usaCPM
            chkRicorda.Checked = ricordaLogin
            MyBase.OnShown(e)
        End Sub

        Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
            licenza = CInt(Val(txtLicenza.Text))
            usaCPM = chkCPM.Checked
            ricordaLogin = chkRicorda.Checked
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
