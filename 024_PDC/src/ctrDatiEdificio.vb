''' <summary>
''' A user control that edits the building data of the project held in frmMAIN.ilProgetto. New_Load
''' copies the project values into the controls, and Registra copies them back. Registra runs
''' whenever one of the listed inputs loses focus and again before Avanti or Indietro is raised, so
''' the project is up to date before the host navigates. Change handlers reconfigure dependent
''' controls (insulation, windows, the hot water panels) and set Modificato. Both transfer methods
''' use On Error Resume Next, so a failing assignment is skipped and the remaining ones still run.
''' </summary>
Public Class ctrDatiEdificio
    Public Event Avanti(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Indietro(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' While True, Registra returns without writing anything. New_Load resets it to False.
    ''' </summary>
    Private pEsci As Boolean = False

    ''' <summary>
    ''' Set to True by every handled change event. Cleared after Registra or New_Load has
    ''' synchronised the controls with the project.
    ''' </summary>
    Public Modificato As Boolean

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione appena dopo la chiamata a InitializeComponent().
        initForm()

    End Sub

    Private Sub initForm()
        On Error Resume Next
        ' The position of each entry is the index stored in ilProgetto.Luci, so reordering the
        ' list changes the meaning of saved values.
        cmbLuci.Items.AddRange({"Incandescenza", "Alogene", "Fluorescenti", "Mercurio", "Ioduri", "Sodio a bassa pressione", "Sodio ad alta pressione", "Induzione", "LED"})
    End Sub

    Public Sub Registra()
        On Error Resume Next

        If pEsci Then Exit Sub

        'Edificio
        frmMAIN.ilProgetto.Costruzione = cmbCostruzione.SelectedIndex
        frmMAIN.ilProgetto.Edificio = cmbEdficio.SelectedIndex
        frmMAIN.ilProgetto.Isolamento = cmbIsolamento.SelectedIndex

        frmMAIN.ilProgetto.Serramenti = cmbSerramenti.SelectedIndex
        frmMAIN.ilProgetto.TipoIntervento = cmbIntervento.SelectedIndex
        frmMAIN.ilProgetto.Colore = cmbColore.SelectedIndex

        ' CInt uses banker's rounding on a fractional value, so for example 2.5 becomes 2.
        frmMAIN.ilProgetto.Unita = CInt(txtNumUnita.Value)
        frmMAIN.ilProgetto.Uso = cmbDestinazioneUso.SelectedIndex
        ' Text that is not numeric leaves the previous Sup or Vol in the project unchanged instead
        ' of writing zero.
        If IsNumeric(txtSup.Text) Then frmMAIN.ilProgetto.Sup = CSng(txtSup.Text)
        If IsNumeric(txtVol.Text) Then frmMAIN.ilProgetto.Vol = CSng(txtVol.Text)

        ' A text box disabled by its lock button means the value is stored as automatic.
        frmMAIN.ilProgetto.SupAuto = Not txtSup.Enabled
        frmMAIN.ilProgetto.VolAuto = Not txtVol.Enabled

        frmMAIN.ilProgetto.Schermature = cmbSchermature.SelectedIndex
        frmMAIN.ilProgetto.Luci = cmbLuci.SelectedIndex

        frmMAIN.ilProgetto.ACSScelta = cmbACS.SelectedIndex
        frmMAIN.ilProgetto.ACSNumero = CSng(txtACS.Value)

        Modificato = False
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        'Edificio
        cmbIntervento.SelectedIndex = frmMAIN.ilProgetto.TipoIntervento
        cmbCostruzione.SelectedIndex = frmMAIN.ilProgetto.Costruzione
        cmbEdficio.SelectedIndex = frmMAIN.ilProgetto.Edificio
        cmbColore.SelectedIndex = frmMAIN.ilProgetto.Colore
        cmbIsolamento.SelectedIndex = frmMAIN.ilProgetto.Isolamento
        cmbSerramenti.SelectedIndex = frmMAIN.ilProgetto.Serramenti
        ' Each assignment here fires the change handlers, which set Modificato to True. That is
        ' why it is cleared at the end.
        txtNumUnita.Value = frmMAIN.ilProgetto.Unita
        ' Uso must be restored before ACSScelta because changing the use rebuilds the cmbACS items
        ' and selects index 0, which would overwrite an earlier assignment.
        cmbDestinazioneUso.SelectedIndex = frmMAIN.ilProgetto.Uso
        ' N2 formats the value with the current culture (group separator and two decimals), which
        ' IsNumeric and CSng in Registra parse back under the same culture.
        txtSup.Text = frmMAIN.ilProgetto.Sup.ToString("N2")
        txtVol.Text = frmMAIN.ilProgetto.Vol.ToString("N2")
        txtSup.Enabled = Not frmMAIN.ilProgetto.SupAuto
        txtVol.Enabled = Not frmMAIN.ilProgetto.VolAuto
        cmbSchermature.SelectedIndex = frmMAIN.ilProgetto.Schermature
        cmbLuci.SelectedIndex = frmMAIN.ilProgetto.Luci
        cmbACS.SelectedIndex = frmMAIN.ilProgetto.ACSScelta
        txtACS.Value = frmMAIN.ilProgetto.ACSNumero
        Modificato = False
        pEsci = False
    End Sub

    ''' <summary>
    ''' Registra runs first, so the handler of Avanti or Indietro already sees the saved values.
    ''' </summary>
    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click, btnIndietro.Click
        Registra()
        Select Case True
            Case sender Is btnAvanti
                RaiseEvent Avanti(Me, New EventArgs())
            Case sender Is btnIndietro
                RaiseEvent Indietro(Me, New EventArgs())
            Case Else

        End Select
    End Sub

    Public Sub sistema()

    End Sub

    ''' <summary>
    ''' Simulating the button click routes through btnAvanti_Click, so the data is saved before the
    ''' event is raised.
    ''' </summary>
    Public Sub GoBack()
        btnIndietro.PerformClick()
    End Sub

    Public Sub GoForward()
        btnAvanti.PerformClick()
    End Sub

    Public Function haFocus() As Boolean
        ' Returns True if any of the fourteen input controls has the focus.
        haFocus = False
        haFocus = haFocus Or cmbIntervento.Focused
        haFocus = haFocus Or cmbCostruzione.Focused
        haFocus = haFocus Or cmbEdficio.Focused
        haFocus = haFocus Or cmbColore.Focused
        haFocus = haFocus Or cmbIsolamento.Focused
        haFocus = haFocus Or cmbSerramenti.Focused
        haFocus = haFocus Or txtNumUnita.Focused
        haFocus = haFocus Or cmbDestinazioneUso.Focused
        haFocus = haFocus Or txtSup.Focused
        haFocus = haFocus Or txtVol.Focused
        haFocus = haFocus Or cmbSchermature.Focused
        haFocus = haFocus Or cmbLuci.Focused
        haFocus = haFocus Or cmbACS.Focused
        haFocus = haFocus Or txtACS.Focused
    End Function

    ''' <summary>
    ''' Saves the project on every focus change away from an input.
    ''' </summary>
    Private Sub cmbIntervento_LostFocus(sender As Object, e As EventArgs) Handles cmbIntervento.LostFocus, cmbCostruzione.LostFocus, cmbEdficio.LostFocus, cmbColore.LostFocus, cmbIsolamento.LostFocus, cmbSerramenti.LostFocus, txtNumUnita.LostFocus, cmbDestinazioneUso.LostFocus, txtSup.LostFocus, txtVol.LostFocus, cmbSchermature.LostFocus, cmbLuci.LostFocus, txtACS.LostFocus, cmbACS.LostFocus
        Registra()
    End Sub

    ''' <summary>
    ''' Toggling Enabled switches a field between manual and automatic. Registra stores this state
    ''' as SupAuto or VolAuto. Enabling the field also moves the focus there for immediate typing.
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
            Case Else
        End Select
    End Sub

    Private Sub txtSup_TextChanged(sender As Object, e As EventArgs) Handles cmbIntervento.SelectedIndexChanged, txtSup.TextChanged, txtVol.TextChanged, cmbDestinazioneUso.SelectedIndexChanged, cmbSchermature.SelectedIndexChanged, cmbLuci.SelectedIndexChanged, cmbACS.SelectedIndexChanged, txtACS.ValueChanged, txtNumUnita.ValueChanged, cmbCostruzione.SelectedIndexChanged, cmbEdficio.SelectedIndexChanged, cmbSerramenti.SelectedIndexChanged, cmbIsolamento.SelectedIndexChanged
        On Error Resume Next
        Select Case True
            Case sender Is cmbIntervento
                ' Insulation and windows can only be edited when the intervention index is above
                ' 0.
                cmbIsolamento.Enabled = cmbIntervento.SelectedIndex > 0
                cmbSerramenti.Enabled = cmbIntervento.SelectedIndex > 0
            Case sender Is cmbDestinazioneUso
                ' The hot water panel is shown for use indexes above 2. Indexes 3 and 5 refill
                ' cmbACS with their own choices, while indexes 4 and 6 only change the label and
                ' hide the choice panel, leaving the current items in place.
                PanelACS.Visible = cmbDestinazioneUso.SelectedIndex > 2
                Select Case cmbDestinazioneUso.SelectedIndex
                    Case 3
                        cmbACS.Items.Clear()
                        cmbACS.Items.AddRange({"Scuola materna e asilo nido", "Scuola"})
                        Label16.Text = "Tipo scuola"
                        Label17.Text = "Numero allievi"
                        PanelACSScelta.Visible = True
                    Case 4
                        Label17.Text = "Numero letti"
                        PanelACSScelta.Visible = False
                    Case 5
                        cmbACS.Items.Clear()
                        cmbACS.Items.AddRange({"Negozio senza obbligo di servizi igienici", "Negozio con obbligo di servizi igienici", "Ristorante"})
                        Label16.Text = "Attività"
                        Label17.Text = "Numero coperti"
                        PanelACSScelta.Visible = True
                    Case 6
                        Label17.Text = "Numero docce"
                        PanelACSScelta.Visible = False
                    Case Else
                        PanelACSScelta.Visible = False
                End Select
                ' Selecting the first item fires this handler again through the cmbACS branch,
                ' which sets PanelACS visibility for the new use.
                If cmbACS.Items.Count > 0 Then cmbACS.SelectedIndex = 0
            Case sender Is cmbACS
                Select Case cmbDestinazioneUso.SelectedIndex
                    Case 3
                        PanelACS.Visible = True
                    Case 4
                        PanelACS.Visible = True
                    Case 5
                        ' For use 5 the number field is shown only for the third activity (index
                        ' 2). Index 0 or 1 hides it.
                        PanelACS.Visible = cmbACS.SelectedIndex = 2
                    Case 6
                        PanelACS.Visible = True
                End Select
        End Select
        Modificato = True
    End Sub

    Private Sub cmbIntervento_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbIntervento.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only for a user selection, so the value restored by
        ' New_Load does not trigger this. Choosing index 0 selects the last item of both the
        ' insulation list and the windows list.
        If cmbIntervento.SelectedIndex = 0 Then 'Nuova costruzione
            'Isolamento = Ottimo
            cmbIsolamento.SelectedIndex = cmbIsolamento.Items.Count - 1
            'Serramenti = Triplo vetro BE
            cmbSerramenti.SelectedIndex = cmbSerramenti.Items.Count - 1
        End If
    End Sub


End Class
