' The window of the plant tab's "Opzioni generali" button (frmTermolog.TabImpianti): written, as the plainest working
' form, from its caller and the options panel that exists for it (ctrIMPIANTO_Opzioni_GENERALI: generation calculation
' method, multivalent optimisation, primary-energy conversion factors of the current project).
Imports TERMOLOG.Archivi

Public Class frmSI_OpzioniCalcolo
    Inherits System.Windows.Forms.Form

    Private WithEvents ctrOpzioni As New ctrIMPIANTO_Opzioni_GENERALI
    Private WithEvents OK_Button As New Button With {.Text = "OK", .Width = 90}
    Private WithEvents Cancel_Button As New Button With {.Text = "Annulla", .Width = 90}

    Public Sub New()
        Me.Text = "Opzioni di calcolo"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(760, 620)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False

        Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40}
        pulsanti.Controls.Add(Cancel_Button)
        pulsanti.Controls.Add(OK_Button)
        ctrOpzioni.Dock = DockStyle.Fill
        Me.Controls.Add(ctrOpzioni)
        Me.Controls.Add(pulsanti)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button

        ' The options are those of the open project.
        ctrOpzioni.New_Load(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
    End Sub

    ''' <summary>The options are saved to the project; when the panel refuses (the user keeps the old method), the window stays open.</summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Not ctrOpzioni.Registra() Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
