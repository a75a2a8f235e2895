''' <summary>
''' Edits the building's sustainability data stored on frmMain.ilProgetto. New_Load copies the
''' project's stored values into the combo boxes and fields, and Registra writes them all back
''' whenever one of those fields loses focus or a lock button is clicked. The shared change handler
''' only sets Modificato and enables, disables, shows or hides dependent controls, so nothing is
''' saved until Registra runs. pEsci starts True and is cleared only at the end of New_Load, so
''' Registra does nothing before the first load. Two child controls, one for other data and one for
''' costs, replace the main panel and bring it back when they raise Chiudi.
''' </summary>
Public Class ctrDatiEdificio

    Public Event Chiudi(sender As Object, e As EventArgs)
    Public Event Aggiornato(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Set True by any value change, and reset to False after a load and after a save.
    ''' </summary>
    Public Modificato As Boolean
    ''' <summary>
    ''' Blocks Registra until New_Load has filled the controls, so an early focus loss cannot
    ''' overwrite the project with the controls' initial empty selections.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' Created on first use by MostraCosti; declared WithEvents so its Chiudi event can be handled
    ''' below.
    ''' </summary>
    Private WithEvents ctrCosti1 As ctrDatiEdificio_Costi


    Public Sub New()
        ' Chiamata richiesta da Progettazione di Windows Form. 
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub
    Private Sub initForm()
        On Error Resume Next
        ' The position of each lighting type in this list is what gets stored in
        ' Sostenibilita_Luci, so reordering the list changes the meaning of saved projects.
        cmbLuci.Items.AddRange(New String() {"Incandescenza", "Alogene", "Fluorescenti", "Mercurio", "Ioduri", "Sodio a bassa pressione", "Sodio ad alta pressione", "Induzione", "LED"})
    End Sub

    Public Sub Registra()
        On Error Resume Next
        If pEsci Then Return
        frmMain.ilProgetto.Sostenibilita_Costruzione = cmbCostruzione.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_Edificio = cmbEdficio.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_Isolamento = cmbIsolamento.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_Serramenti = cmbSerramenti.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_TipoIntervento = cmbIntervento.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_Colore = cmbColore.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_Unita = txtNumUnita.Value
        frmMain.ilProgetto.Sostenibilita_Uso = cmbDestinazioneUso.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_Sup = txtSup.Text
        frmMain.ilProgetto.Sostenibilita_Vol = txtVol.Text
        ' The Auto flags are True when the field is locked, meaning disabled.
        frmMain.ilProgetto.Sostenibilita_SupAuto = Not txtSup.Enabled
        frmMain.ilProgetto.Sostenibilita_VolAuto = Not txtVol.Enabled
        frmMain.ilProgetto.Sostenibilita_Schermature = cmbSchermature.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_Luci = cmbLuci.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_ACSScelta = cmbACS.SelectedIndex
        frmMain.ilProgetto.Sostenibilita_ACSNumero = txtACS.Value

        Modificato = False
        RaiseEvent Aggiornato(Me, New EventArgs)
    End Sub


    ''' <summary>
    ''' cmbIntervento is set first so its change handler enables or disables isolation and windows
    ''' before their values arrive. cmbDestinazioneUso is set before cmbACS because a change of use
    ''' refills cmbACS and selects its first item; the stored ACS choice is applied only after that.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        cmbIntervento.SelectedIndex = frmMain.ilProgetto.Sostenibilita_TipoIntervento
        cmbCostruzione.SelectedIndex = frmMain.ilProgetto.Sostenibilita_Costruzione
        cmbEdficio.SelectedIndex = frmMain.ilProgetto.Sostenibilita_Edificio
        cmbColore.SelectedIndex = frmMain.ilProgetto.Sostenibilita_Colore
        cmbIsolamento.SelectedIndex = frmMain.ilProgetto.Sostenibilita_Isolamento
        cmbSerramenti.SelectedIndex = frmMain.ilProgetto.Sostenibilita_Serramenti
        txtNumUnita.Value = frmMain.ilProgetto.Sostenibilita_Unita
        cmbDestinazioneUso.SelectedIndex = frmMain.ilProgetto.Sostenibilita_Uso
        txtSup.Text = frmMain.ilProgetto.Sostenibilita_Sup.ToString("N2")
        txtVol.Text = frmMain.ilProgetto.Sostenibilita_Vol.ToString("N2")
        txtSup.Enabled = Not frmMain.ilProgetto.Sostenibilita_SupAuto
        txtVol.Enabled = Not frmMain.ilProgetto.Sostenibilita_VolAuto
        cmbSchermature.SelectedIndex = frmMain.ilProgetto.Sostenibilita_Schermature
        cmbLuci.SelectedIndex = frmMain.ilProgetto.Sostenibilita_Luci
        cmbACS.SelectedIndex = frmMain.ilProgetto.Sostenibilita_ACSScelta
        txtACS.Value = frmMain.ilProgetto.Sostenibilita_ACSNumero
        sistemaSimboli()
        ' Cleared here because the assignments above fire the change handler, which sets it True.
        Modificato = False
        pEsci = False
    End Sub


    Public Function hafocus() As Boolean
        If cmbIntervento.Focused Then Return True Else Return False
    End Function


    Private Sub sistemaSimboli()
        On Error Resume Next
        If txtSup.Enabled Then
            ' The first symbol code marks an editable field and the second a locked one.
            btnLucchettoSup.Symbol = "59544"
        Else
            btnLucchettoSup.Symbol = "59545"
        End If
        If txtVol.Enabled Then
            btnLucchettoVol.Symbol = "59544"
        Else
            btnLucchettoVol.Symbol = "59545"
        End If
    End Sub

    ''' <summary>
    ''' Losing focus on any listed field saves the whole form, not just that field.
    ''' </summary>
    Private Sub cmbIntervento_LostFocus(sender As Object, e As EventArgs) Handles cmbIntervento.LostFocus, cmbEdficio.LostFocus, cmbCostruzione.LostFocus, cmbDestinazioneUso.LostFocus, cmbIsolamento.LostFocus, cmbSerramenti.LostFocus, txtSup.LostFocus, txtVol.LostFocus, cmbColore.LostFocus, txtNumUnita.LostFocus, cmbSchermature.LostFocus, txtACS.LostFocus, cmbLuci.LostFocus, cmbACS.LostFocus

        Registra()

    End Sub

    ''' <summary>
    ''' One handler serves both lock buttons. Toggling Enabled flips the matching Auto flag, then
    ''' the icons are refreshed and the change is saved at once.
    ''' </summary>
    Private Sub btnLucchettoSup_Click(sender As Object, e As EventArgs) Handles btnLucchettoSup.Click, btnLucchettoVol.Click
        On Error Resume Next
        Select Case True
            Case sender Is btnLucchettoSup
                txtSup.Enabled = Not txtSup.Enabled
                If txtSup.Enabled Then txtSup.Focus()
            Case sender Is btnLucchettoVol
                txtVol.Enabled = Not txtVol.Enabled
                If txtVol.Enabled Then txtVol.Focus()
        End Select
        sistemaSimboli()
        Registra()
    End Sub

    ''' <summary>
    ''' Shared by every value-change event. It adjusts dependent controls according to the sender
    ''' and always marks the form modified.
    ''' </summary>
    Private Sub txtSup_TextChanged(sender As Object, e As EventArgs) Handles txtSup.TextChanged, cmbIntervento.SelectedIndexChanged, cmbSerramenti.SelectedIndexChanged, cmbEdficio.SelectedIndexChanged, cmbCostruzione.SelectedIndexChanged, cmbDestinazioneUso.SelectedIndexChanged, cmbACS.SelectedIndexChanged, cmbIsolamento.SelectedIndexChanged, txtNumUnita.ValueChanged, txtVol.TextChanged, cmbSchermature.SelectedIndexChanged, cmbLuci.SelectedIndexChanged, txtACS.ValueChanged
        On Error Resume Next
        Select Case True
            Case sender Is cmbIntervento
                ' Intervention index 0 disables isolation and windows; any other index enables
                ' them.
                Dim b As Boolean = cmbIntervento.SelectedIndex > 0
                cmbIsolamento.Enabled = b
                cmbSerramenti.Enabled = b
            Case sender Is cmbDestinazioneUso
                ' The count panel appears only for uses above index 2; for example, index 3
                ' (schools) shows it and index 2 hides it.
                PanelACS.Visible = cmbDestinazioneUso.SelectedIndex > 2
                ' The hospital and sports cases leave cmbACS's items as they were and only hide
                ' the choice panel and relabel the count.
                Select Case cmbDestinazioneUso.SelectedIndex
                    Case 3  'scuole
                        cmbACS.Items.Clear()
                        cmbACS.Items.AddRange(New String() {"Scuola materna e asilo nido", "Scuola"})
                        Label16.Text = "Tipo scuola"
                        Label17.Text = "Numero allievi"
                        PanelACSScelta.Visible = True
                    Case 4 'ospedale
                        Label17.Text = "Numero letti"
                        PanelACSScelta.Visible = False
                    Case 5 'commerciale
                        cmbACS.Items.Clear()
                        cmbACS.Items.AddRange(New String() {"Negozio senza obbligo di servizi igienici", "Negozio con obbligo di servizi igienici", "Ristorante"})
                        Label16.Text = "Attività"
                        Label17.Text = "Numero coperti"
                        PanelACSScelta.Visible = True
                    Case 6 'sportivi
                        Label17.Text = "Numero docce"
                        PanelACSScelta.Visible = False
                    Case Else
                        PanelACSScelta.Visible = False
                End Select
                ' After Clear the selection is -1, so setting 0 raises SelectedIndexChanged again
                ' and re-enters the cmbACS branch, which decides whether the count panel shows.
                If cmbACS.Items.Count > 0 Then cmbACS.SelectedIndex = 0
            Case sender Is cmbACS

                Select Case cmbDestinazioneUso.SelectedIndex
                    Case 3  'scuole
                        PanelACS.Visible = True
                    Case 4 'ospedale
                        PanelACS.Visible = True
                    Case 5 'commerciale
                        ' In the commercial case the count panel is shown only for the third item,
                        ' "Ristorante" (index 2).
                        PanelACS.Visible = cmbACS.SelectedIndex = 2
                    Case 6 'sportivi
                        PanelACS.Visible = True
                End Select

        End Select
        Modificato = True
    End Sub

   
    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, not on New_Load's assignments, so
    ''' loaded values are not overwritten. Picking index 0 forces isolation and windows to their
    ''' last item.
    ''' </summary>
    Private Sub cmbIntervento_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbIntervento.SelectionChangeCommitted
        If cmbIntervento.SelectedIndex = 0 Then
            cmbIsolamento.SelectedIndex = cmbIsolamento.Items.Count - 1
            cmbSerramenti.SelectedIndex = cmbSerramenti.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' The other-data control is reloaded each time it is shown, so it reflects the current
    ''' project.
    ''' </summary>
    Private Sub btnAltriDati_Click(sender As Object, e As EventArgs) Handles btnAltriDati.Click
        PanelMain.Visible = False
        CtrDatiEdificio_AltriDati1.BackColor = Me.BackColor
        CtrDatiEdificio_AltriDati1.New_Load()
        CtrDatiEdificio_AltriDati1.Dock = DockStyle.Fill
        CtrDatiEdificio_AltriDati1.BringToFront()
        CtrDatiEdificio_AltriDati1.Visible = True
    End Sub

    Private Sub btnCosti_Click(sender As Object, e As EventArgs) Handles btnCosti.Click
        MostraCosti()
    End Sub

    ''' <summary>
    ''' The costs control is built and added only once, then reused. New_Load runs on every showing,
    ''' after the control is made visible.
    ''' </summary>
    Public Sub MostraCosti()
        On Error Resume Next
        PanelMain.Visible = False
        If ctrCosti1 Is Nothing Then
            ctrCosti1 = New ctrDatiEdificio_Costi
            ctrCosti1.CreateControl()
            ctrCosti1.Dock = DockStyle.Fill
            Me.Controls.Add(ctrCosti1)
            ctrCosti1.BringToFront()
        End If
        ctrCosti1.BackColor = Me.BackColor
        ctrCosti1.Visible = True
        ctrCosti1.New_Load()
    End Sub

    ''' <summary>
    ''' Handles Chiudi from both child controls and only makes the main panel visible again.
    ''' </summary>
    Private Sub CtrDatiEdificio_AltriDati1_Chiudi(sender As Object, e As EventArgs) Handles CtrDatiEdificio_AltriDati1.Chiudi, ctrCosti1.Chiudi
        PanelMain.Visible = True
    End Sub

End Class
