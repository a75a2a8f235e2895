' Dialog that edits two improvement scenarios on a heating system: an insulation percentage, and a
' generator replacement with flow temperature and temperature difference. The caller sets
' pImpianto and pEdificio before showing the form. Load copies the scenario values into the
' controls, filling in defaults. It also computes the average power per square metre from the
' building's useful area. OK writes the controls back into pImpianto. The checkbox handler, the
' panel clicks and the panel paints together keep each section's enabled state and blue border in
' step with its checkbox.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Public Class frmScenario

    ''' <summary>
    ''' Both fields are read in Load; under On Error Resume Next, a Nothing value makes the failing
    ''' statements be skipped rather than stopping the form.
    ''' </summary>
    Public pImpianto As clImpianto2
    Public pEdificio As Archivi.Edificio.Edificio

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Text is converted to numbers implicitly, so a failed conversion skips only that
        ' assignment; the old value stays and the dialog still closes with OK.
        On Error Resume Next

        pImpianto.Scenario_Isolamento = chkIsol.Checked
        If chkIsol.Checked Then
            pImpianto.Scenario_IsolamentoGrado = txtIsol.Text
            ' A negative insulation degree is clamped to 0.
            If pImpianto.Scenario_IsolamentoGrado < 0 Then pImpianto.Scenario_IsolamentoGrado = 0
        End If
        pImpianto.Scenario_SostGen = chkSostGen.Checked
        If chkSostGen.Checked Then
            pImpianto.Scenario_TipoGeneratore = cmbNuovaCaldaia.Text
            pImpianto.Scenario_TMandata = txtTf.Text
            pImpianto.Scenario_DeltaT = txtDeltaT.Text
            ' A zero or negative temperature difference falls back to 10.
            If pImpianto.Scenario_DeltaT <= 0 Then pImpianto.Scenario_DeltaT = 10
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by both checkboxes. Invalidating the panels makes their Paint handlers redraw the
    ''' border. OK stays enabled only while at least one scenario is ticked.
    ''' </summary>
    Private Sub chkSostGen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsol.CheckedChanged, chkSostGen.CheckedChanged
        On Error Resume Next
        PanelCambioGen.Invalidate()
        PanelIsolamento.Invalidate()
        cmbNuovaCaldaia.Enabled = chkSostGen.Checked
        LinkLabelRAD.Enabled = chkSostGen.Checked

        OK_Button.Enabled = chkSostGen.Checked Or chkIsol.Checked
        PanelCambioGenDati.Enabled = chkSostGen.Checked
        PanelIsolamentoDati.Enabled = chkIsol.Checked

        If sender Is chkIsol Then
            If chkIsol.Checked Then txtIsol.Focus()
        End If
        If sender Is chkSostGen Then
            If chkSostGen.Checked Then txtTf.Focus()
        End If
    End Sub

    Private Sub frmScenario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next
        chkIsol.Checked = pImpianto.Scenario_Isolamento
        txtIsol.Text = pImpianto.Scenario_IsolamentoGrado.ToString("N1")
        chkSostGen.Checked = pImpianto.Scenario_SostGen
        ' Zero counts as unset. The flow temperature then defaults to 10 below the current one,
        ' for example 70 becomes 60.
        If pImpianto.Scenario_TMandata = 0 Then pImpianto.Scenario_TMandata = pImpianto.TMandata - 10
        If pImpianto.Scenario_DeltaT = 0 Then pImpianto.Scenario_DeltaT = pImpianto.DeltaT
        If pImpianto.Scenario_TipoGeneratore <> "" Then
            cmbNuovaCaldaia.Text = pImpianto.Scenario_TipoGeneratore
        End If
        txtTf.Text = pImpianto.Scenario_TMandata.ToString("N0")
        txtDeltaT.Text = pImpianto.Scenario_DeltaT.ToString("N0")

        ' LabelX1.Text acts as a format template whose placeholders get the current flow
        ' temperature and difference.
        LabelX1.Text = String.Format(LabelX1.Text, pImpianto.TMandata.ToString("N0"), pImpianto.DeltaT.ToString("N0"))

        Dim totalArea As Single
        Dim totalTermolog As Single
        Dim totalPersonalized As Single

        ' Sums the useful area of every structure flagged as a room, across all levels.
        For L = 0 To pEdificio.Livelli.Count - 1
            For i = 0 To pEdificio.Livelli(L).Strutture.Count - 1
                If pEdificio.Livelli(L).Strutture(i).IsLocale() Then
                    totalArea += pEdificio.Livelli(L).Strutture(i).SuperficieUtile
                End If
            Next
        Next

        pImpianto.GetPotenze(totalTermolog, totalPersonalized)
        ' Guards the division. With no room area, qMedio equals the total power itself. For
        ' example, 12000 over 100 gives 120.
        If totalArea = 0 Then totalArea = 1
        qMedio = totalTermolog / totalArea

        LabelX2.Text = String.Format(LabelX2.Text, totalTermolog.ToString("N0"), (totalTermolog / totalArea).ToString("N0"))


        LinkLabelRAD.Visible = Me.pImpianto.HaElemento(clClasseBase.E_TIPO_OGGETTO.Rad)

    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Codes 46 and 44 are the period and the comma. Either key is turned into the program's
        ' decimal separator.
        If (Asc(e.KeyChar) = 46) Or (Asc(e.KeyChar) = 44) Then
            If Not (e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec)) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            Else
            End If
        Else
        End If
    End Sub

    Private Sub PanelCambioGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelCambioGen.Click
        chkSostGen.Checked = Not chkSostGen.Checked
    End Sub

    Private Sub PanelIsolamento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelIsolamento.Click
        chkIsol.Checked = Not chkIsol.Checked
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelRAD.LinkClicked
        On Error Resume Next
        ' The current texts are stored in pImpianto before the radiator dialog opens. They stay
        ' there even if this dialog is later cancelled.
        pImpianto.Scenario_DeltaT = txtDeltaT.Text
        pImpianto.Scenario_TMandata = txtTf.Text
        Dim oForm As New frmEfficienzaRadiatore
        oForm.ShowDialog()


    End Sub

    Private Sub ButtonX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX2.Click
        On Error Resume Next
        Dim frm As New frmScenarioInvolucro
        frm.qmedio = qMedio
        Dim comune As New Archivi.Elementi.Comune
        ' The climate zone comes from the municipality of the global ClGlobal.impi object, not
        ' from pImpianto.
        comune.RetrieveFromDbSqlCE(ClGlobal.impi.Impianto_Comune, Strumenti.Programma.Nome_db)

        frm.zona = comune.ZonaClimatica_INDICE
        If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtIsol.Text = frm.percentuale.ToString("N0")
            Dim t As Single = txtIsol.Text
            ' A returned percentage outside 0 to 100 resets the field to 0.
            If t < 0 OrElse t > 100 Then txtIsol.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Set in Load and passed to the envelope dialog in ButtonX2_Click.
    ''' </summary>
    Dim qMedio As Single

    Private Sub PanelCambioGen_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelCambioGen.Paint
        If chkSostGen.Checked Then
            ' Width - 1 and Height - 1 keep the right and bottom edges of the rectangle inside the
            ' panel.
            e.Graphics.DrawRectangle(Pens.RoyalBlue, 0, 0, PanelCambioGen.Width - 1, PanelCambioGen.Height - 1)
        End If
    End Sub

    Private Sub PanelIsolamento_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelIsolamento.Paint
        If chkIsol.Checked Then
            e.Graphics.DrawRectangle(Pens.RoyalBlue, 0, 0, PanelIsolamento.Width - 1, PanelIsolamento.Height - 1)
        End If
    End Sub

    Private Sub cmbNuovaCaldaia_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNuovaCaldaia.SelectionChangeCommitted
        On Error Resume Next
        ' Presets by list position: 0 and 4 give 65/15, 1 and 2 give 55/10, 3 gives 70/10. Any
        ' other index leaves the fields unchanged.
        Select Case cmbNuovaCaldaia.SelectedIndex
            Case 0
                txtTf.Text = 65
                txtDeltaT.Text = 15
            Case 1
                txtTf.Text = 55
                txtDeltaT.Text = 10
            Case 2
                txtTf.Text = 55
                txtDeltaT.Text = 10
            Case 3
                txtTf.Text = 70
                txtDeltaT.Text = 10
            Case 4
                txtTf.Text = 65
                txtDeltaT.Text = 15
        End Select
    End Sub
End Class
End Namespace
