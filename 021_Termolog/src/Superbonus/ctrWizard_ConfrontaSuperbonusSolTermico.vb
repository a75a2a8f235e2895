' Collects optional solar thermal collector data for each active thermal plant and stores it in
' the shared WizardSuperbonus.PannelliTermici entry keyed by the plant's GUID. Init fills the
' combos and sets input bounds, and New_Load selects the first plant, which fires the selection
' handler. That handler saves the inputs to the plant whose GUID is held in cmbCentrale.Tag, then
' loads the newly chosen plant. Registra saves the plant still on screen.
Imports RensaTra
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Namespace Superbonus
Public Class ctrWizard_ConfrontaSuperbonusSolTermico

    Public Sub New()
        InitializeComponent()
        Init()
    End Sub

    Private Sub Init()
        On Error Resume Next
        cmbCentrale.DropDownStyle = ComboBoxStyle.DropDownList
        cmbCentrale.Items.Clear()
        For Each centrale As cl_CentraleTermica In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
            ' Plants flagged Serve_SoloC are left out of the list, so no collector data can be
            ' entered for them.
            If centrale.Serve_SoloC Then Continue For
            cmbCentrale.Items.Add(New clElementoCombo With {.Text = centrale.Text, .GUID = centrale.GUID})
        Next
        cmbCentrale.DisplayMember = "Text"
        cmbCentrale.ValueMember = "GUID"

        cmbPannelli.DropDownStyle = ComboBoxStyle.DropDownList
        clPannelloSolare.RiempiComboCollettori(cmbPannelli, False)

        HelperUserControl.HelperTextBox.InitNumericTextbox(txtNumPannelli, Integer.MaxValue, 0, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtArea, Single.MaxValue, 2, 0)
        ' The second and last arguments bound the value, so azimuth stays within -180 to 180 and
        ' inclination within 0 to 90.
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtAzimut, 180, 1, -180)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtInclinazione, 90, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtAccumulo, Single.MaxValue, 2, 0)

    End Sub

    Public Sub New_Load()
        On Error Resume Next
        cmbCentrale.SelectedIndex = 0
    End Sub

    Private Sub MostraPannelloCentrale(guid As String)
        On Error Resume Next
        If ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.PannelliTermici(guid) Is Nothing Then
            CheckBoxX2.Checked = False
            txtNumPannelli.Value = 0
            txtArea.Value = 0
            txtAzimut.Value = 0
            txtInclinazione.Value = 0
            txtAccumulo.Value = 0
        Else
            CheckBoxX2.Checked = True
            With ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.PannelliTermici(guid)
                ' The collector is reselected by matching the stored IDCollettore against each
                ' item's Id, and if none matches the previous selection stays.
                For i = 0 To cmbPannelli.Items.Count - 1
                    If (DirectCast(cmbPannelli.Items(i), clElementoCombo)).Id = .IDCollettore Then
                        cmbPannelli.SelectedIndex = i
                        Exit For
                    End If
                Next
                txtNumPannelli.Value = .NumPannelli
                txtArea.Value = .Area
                txtAzimut.Value = .Azimut
                txtInclinazione.Value = .Inclinazione
                txtAccumulo.Value = .VolAccumulo
                CheckBoxX1.Checked = .SoloACS
            End With
        End If

        ' The plant's flags override the stored choice: Serve_SoloW ticks and locks the box, and
        ' Serve_W false clears and locks it.
        With ClGlobal.edificio.CentraliTermiche.Find(guid)
            CheckBoxX1.Enabled = .Serve_W AndAlso Not .Serve_SoloW
            If .Serve_SoloW Then CheckBoxX1.Checked = True
            If Not .Serve_W Then CheckBoxX1.Checked = False
        End With

    End Sub

    Public Function Controlla() As Boolean
        On Error Resume Next

        ' Always returns True, so this page never blocks the wizard.
        Return True
    End Function

    Public Sub Registra()
        On Error Resume Next
        ' With no plant selected the cast yields Nothing, the error is skipped, and nothing is
        ' saved.
        RegistraPannelloCentrale(DirectCast(cmbCentrale.SelectedItem, clElementoCombo).GUID)
    End Sub

    Private Sub RegistraPannelloCentrale(guid As String)
        On Error Resume Next
        If CheckBoxX2.Checked Then
            ' A fresh clTermico replaces any earlier entry, so every field is rewritten from the
            ' inputs.
            ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.PannelliTermici(guid) = New clTermico()
            With ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.PannelliTermici(guid)
                .IDCollettore = CInt(DirectCast(cmbPannelli.SelectedItem, clElementoCombo).Id)
                .NumPannelli = txtNumPannelli.Value
                .Area = txtArea.Value
                .Azimut = txtAzimut.Value
                .Inclinazione = txtInclinazione.Value
                .VolAccumulo = txtAccumulo.Value
                .SoloACS = CheckBoxX1.Checked
            End With
        Else
            ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.PannelliTermici(guid) = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Saving must run before the new plant is shown, because showing first would store the new
    ''' plant's values under the old GUID.
    ''' </summary>
    Private Sub cmbCentrale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCentrale.SelectedIndexChanged
        'Salvo il pannello della centrale precedentemente scelta
        If cmbCentrale.Tag IsNot Nothing AndAlso Not String.IsNullOrEmpty(CStr(cmbCentrale.Tag)) Then RegistraPannelloCentrale(CStr(cmbCentrale.Tag)) 'salvo la centrale corrente

        If cmbCentrale.SelectedItem Is Nothing Then Exit Sub
        Dim guidCentrale As String = DirectCast(cmbCentrale.SelectedItem, clElementoCombo).GUID
        MostraPannelloCentrale(guidCentrale)  'Mostra parte relativa alla centrale scelta
        ' The GUID is stored only after loading, so the next change saves back to this plant,
        ' while on the first selection Tag is empty and nothing is saved.
        cmbCentrale.Tag = guidCentrale
    End Sub
End Class
End Namespace
