''' <summary>
''' Edits one beneficiary (or owner) of the list in ctrBeneficiari: name, type and title of
''' possession. Owners have a name only. The values go into Beneficiario only with OK.
''' </summary>
Public Class frmBeneficiario
    Inherits RensaTra.LogicalForm

    Public Beneficiario As Archivi.Edificio.clBeneficiario
    Public modoProprietario As Boolean = False

    Private ReadOnly txtNome As New TextBox With {.Name = "txtNome", .Left = 130, .Top = 15, .Width = 330}
    Private ReadOnly cmbTipo As New ComboBox With {.Name = "cmbTipo", .Left = 130, .Top = 45, .Width = 330, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly cmbTitolo As New ComboBox With {.Name = "cmbTitolo", .Left = 130, .Top = 75, .Width = 330, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly lblTipo As New Label With {.Text = "Tipo", .Left = 12, .Top = 48, .AutoSize = True}
    Private ReadOnly lblTitolo As New Label With {.Text = "Titolo di possesso", .Left = 12, .Top = 78, .AutoSize = True}
    Private WithEvents OK_Button As New Button With {.Name = "OK_Button", .Text = "OK", .Left = 304, .Top = 115, .Width = 75}
    Private WithEvents Cancel_Button As New Button With {.Name = "Cancel_Button", .Text = "Annulla", .Left = 385, .Top = 115, .Width = 75, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(475, 150)
        Me.BackColor = Color.White
        Me.Controls.AddRange(New Control() {New Label With {.Text = "Nome", .Left = 12, .Top = 18, .AutoSize = True}, txtNome, lblTipo, cmbTipo, lblTitolo, cmbTitolo, OK_Button, Cancel_Button})
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        ' the combos list the values in enum order, so an item's index is the value
        Dim b As New Archivi.Edificio.clBeneficiario
        For Each t As Archivi.Edificio.clBeneficiario.E_TIPO_BENEFICIARIO In [Enum].GetValues(GetType(Archivi.Edificio.clBeneficiario.E_TIPO_BENEFICIARIO))
            b.Tipo = t
            cmbTipo.Items.Add(b.GetTipo.Trim)
        Next
        For Each t As Archivi.Edificio.clBeneficiario.E_TITOLO_POSSESSO In [Enum].GetValues(GetType(Archivi.Edificio.clBeneficiario.E_TITOLO_POSSESSO))
            b.TitoloPossesso = t
            cmbTitolo.Items.Add(b.GetTitoloPossesso)
        Next
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        Me.Text = IIf(modoProprietario, "Proprietario", "Beneficiario")
        lblTipo.Visible = Not modoProprietario
        cmbTipo.Visible = Not modoProprietario
        lblTitolo.Visible = Not modoProprietario
        cmbTitolo.Visible = Not modoProprietario
        txtNome.Text = Beneficiario.nome
        cmbTipo.SelectedIndex = Beneficiario.Tipo
        cmbTitolo.SelectedIndex = Beneficiario.TitoloPossesso
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Beneficiario.nome = txtNome.Text
        If Not modoProprietario Then
            Beneficiario.Tipo = cmbTipo.SelectedIndex
            Beneficiario.TitoloPossesso = cmbTitolo.SelectedIndex
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
