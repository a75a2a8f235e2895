''' <summary>
''' Dialog for editing one ventilation flow of a room. The first constructor edits a direct
''' mechanical flow. The second edits an indirect flow, natural or mechanical, taken from a
''' neighbouring unheated zone, sunspace or Trombe wall. Both constructors store their arguments in
''' fields and then call Inizializza_Mostra, which lays out the form, loads the lists and copies the
''' object's values into the controls through Mostra. Change handlers set Modificato and show or
''' hide panels, so the validation in ControlliCampi checks only the fields still visible.
''' butRegistra writes the controls back into the same objects with Salva, which stores flows in
''' m³/s whatever unit is on screen.
''' </summary>
Public Class frm_Locale_Portata

    ''' <summary>
    ''' True only for an indirect flow opened as natural ventilation; then only the indirect panel
    ''' is shown and no mechanical data is read or written.
    ''' </summary>
    Dim boolNaturale As Boolean
    ''' <summary>
    ''' Selects the editing mode. True comes from the direct-flow constructor, False from the
    ''' indirect-flow one; Mostra, Salva and the validation branch on it.
    ''' </summary>
    Dim boolDiretta As Boolean
    Public PortataDirettaMeccanica As Archivi.Edificio.clLocale_Ventilazione_PortataDiretta
    Public PortataIndiretta As Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta
    ''' <summary>
    ''' True when the indirect flow is new rather than already in collPortateIndirette; this changes
    ''' how the duplicate-name check treats matches.
    ''' </summary>
    Dim NuovoInserimentoIndiretta As Boolean
    ''' <summary>
    ''' Existing indirect flows of the room, read only to reject a name already in use.
    ''' </summary>
    Dim collPortateIndirette As Archivi.Edificio.clLocale_Collezione_Ventilazione_PortataIndiretta
    ''' <summary>
    ''' Heated zone whose classification and internal temperatures bound the maximum flow and the
    ''' supply air temperature.
    ''' </summary>
    Dim ZR As Archivi.Edificio.clZonaRiscaldata_11300

    Dim QualeServizio As Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione
    Dim progettoCorrente As Archivi.clProgetto
    Dim ilServizio As Archivi.Edificio.clLocale_Ventilazione_Servizio
    Dim ilLocale As Archivi.Edificio.clLocale_11300
    ''' <summary>
    ''' Set by the fan-mode handler: False for the two double-fan modes, True for the two single-fan
    ''' modes.
    ''' </summary>
    Dim boolSempliceFlusso As Boolean = True

    ''' <summary>
    ''' Raised by nearly every change handler and by any key press, and cleared at the end of Mostra
    ''' and Salva. Cancel asks for confirmation only while it is True.
    ''' </summary>
    Public Property Modificato() As Boolean

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' A '.' (code 46) or ',' (code 44) typed anywhere except the name box is replaced by the
        ' program's decimal separator, so that numbers convert the same way later on whichever key
        ' the user pressed.
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44) AndAlso Not txtNome.Focused Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
        Modificato = True
    End Sub

    Public Sub New(ByVal _progettoCorrente As Archivi.clProgetto, ByVal _PortataDirettaMeccanica As Archivi.Edificio.clLocale_Ventilazione_PortataDiretta, ByVal _ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByVal _Servizio As Archivi.Edificio.clLocale_Ventilazione_Servizio, ByVal _locale As Archivi.Edificio.clLocale_11300)

        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ilLocale = _locale

        ' Inserisci il codice di inizializzazione dopo la chiamata InitializeComponent().
        ilServizio = _Servizio
        ' The direct constructor always opens a mechanical flow, so the natural branches in Mostra
        ' and Salva never run in this mode.
        boolDiretta = True
        boolNaturale = False
        progettoCorrente = _progettoCorrente
        PortataDirettaMeccanica = _PortataDirettaMeccanica
        ZR = _ZR
        ' The service (heating, cooling or ventilation) controls the title prefix, the temperature
        ' label, the free-cooling controls, the third ventilation type and whether a night flow is
        ' saved.
        QualeServizio = ilServizio.QualeServizio
        Inizializza_Mostra()
    End Sub

    Public Sub New(ByVal _collPortateIndirette As Archivi.Edificio.clLocale_Collezione_Ventilazione_PortataIndiretta, ByVal _NuovoInserimentoIndiretta As Boolean, ByVal _boolNaturale As Boolean, ByVal _progettoCorrente As Archivi.clProgetto, ByVal _PortataIndiretta As Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta, ByVal _ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByVal _Servizio As Archivi.Edificio.clLocale_Ventilazione_Servizio, ByVal _locale As Archivi.Edificio.clLocale_11300)

        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ilLocale = _locale
        boolDiretta = False
        boolNaturale = _boolNaturale
        ' Inserisci il codice di inizializzazione dopo la chiamata InitializeComponent().
        ilServizio = _Servizio
        collPortateIndirette = _collPortateIndirette
        NuovoInserimentoIndiretta = _NuovoInserimentoIndiretta
        progettoCorrente = _progettoCorrente
        PortataIndiretta = _PortataIndiretta
        ZR = _ZR
        QualeServizio = ilServizio.QualeServizio
        ' The source list has to be filled before Inizializza_Mostra runs, because
        ' Mostra_DatiPortataIndiretta selects the stored source by looking through those items.
        Inizializza_PortataIndiretta()
        Inizializza_Mostra()
    End Sub

    Private Sub Inizializza_Mostra()
        On Error Resume Next

        Me.LogicalTipBox1.SetMsgTip(Strumenti.Programma.File_Tooltip, "000017_Zone_ventilazionesuggerisci", Strumenti.Programma.Folder_ImmaginiHelp)
        Me.LogicalTipBox2.SetMsgTip(Strumenti.Programma.File_Tooltip, "000017_Zone_ventilazionesuggerisci", Strumenti.Programma.Folder_ImmaginiHelp)
        Me.LogicalTipBox3.SetMsgTip(Strumenti.Programma.File_Tooltip, "000018_Zone_ventilazionemassima", Strumenti.Programma.Folder_ImmaginiHelp)
        Me.LogicalTipBox4.SetMsgTip(Strumenti.Programma.File_Tooltip, "000018_Zone_ventilazionemassima", Strumenti.Programma.Folder_ImmaginiHelp)

        ' The default height of 530 is kept when both split panels are shown, which happens for an
        ' indirect mechanical flow. A natural flow hides the mechanical panel (175), and a direct
        ' flow hides the indirect panel (465).
        Me.Height = 530
        Dim str As String

        If boolNaturale Then
            str = My.Resources.Portata_di_ventilazione_natura
            SplitContainer1.Panel2Collapsed = True
            Me.Height = 175
        ElseIf boolDiretta Then
            str = My.Resources.Portata_di_ventilazione_meccan
            SplitContainer1.Panel1Collapsed = True
            Me.Height = 465
        Else
            str = My.Resources.Portata_di_ventilazione_meccan0
        End If

        ' A service outside these three cases adds no prefix, and the title starts straight with
        ' the room description.
        Select Case QualeServizio
            Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                Me.Text = "RAFF - "
                Me.pctServizio.Image = Archivi.My.Resources.Resources.aeraulico_freddo_16
            Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                Me.Text = "RISC - "
                Me.pctServizio.Image = Archivi.My.Resources.Resources.aeraulico_caldo_16
            Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                Me.Text = "VENT - "
                Me.pctServizio.Image = Archivi.My.Resources.Resources.aeraulico_ventilazione
        End Select

        Me.Text = Me.Text & ilLocale.Descrizione & " - " & str
        ' The lists must exist before Mostra, since Mostra sets SelectedIndex values that refer to
        ' their items.
        CaricaCombo()
        Mostra()
    End Sub

    Private Sub Inizializza_PortataIndiretta()
        On Error Resume Next

        ' The openings area Aw only applies to an unheated zone or sunspace source, so its label,
        ' second label, unit and text box are hidden for a Trombe wall.
        lblAw.Visible = PortataIndiretta.Tipologia = Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
        lblAw2.Visible = PortataIndiretta.Tipologia = Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
        lblAwUM.Visible = PortataIndiretta.Tipologia = Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
        txtAw_Indiretta.Visible = PortataIndiretta.Tipologia = Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA

        cmbFlussoProvenienteDa_Indiretta.Items.Clear()


        Select Case PortataIndiretta.Tipologia
            Case Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
                ' The project arrays are read from index 1 through the count. Only zones whose
                ' TipoZNR is 0 or 1 are offered. Each item stores the zone id in InfoAggiuntiva,
                ' which Salva_DatiPortataIndiretta later copies into PortataIndiretta.ID.
                For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    Dim ZnrDa As Archivi.clProprietaProgetto.TIPO_ZONE = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                    Select Case ZnrDa.TipoZNR
                        Case 0, 1
                            Dim el As New Strumenti.clElementoComboInfoAggiuntiva
                            el.Text = ZnrDa.Nome
                            el.InfoAggiuntiva = ZnrDa.id
                            cmbFlussoProvenienteDa_Indiretta.Items.Add(el)
                            el = Nothing
                    End Select
                Next i
            Case Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.MURO_TROMBE
                ' For a Trombe wall the source list holds the project structures flagged
                ' muroTrombe, with the structure id kept in the same way.
                For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                    Dim strutturaMuro As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                    If strutturaMuro.muroTrombe Then
                        Dim el As New Strumenti.clElementoComboInfoAggiuntiva
                        el.Text = strutturaMuro.Nome
                        el.InfoAggiuntiva = strutturaMuro.id
                        cmbFlussoProvenienteDa_Indiretta.Items.Add(el)
                        el = Nothing
                    End If
                Next i
        End Select

        ' The items are wrapper objects, so the combo shows their Text property.
        cmbFlussoProvenienteDa_Indiretta.DisplayMember = "Text"
    End Sub


    Private Sub Mostra()
        On Error Resume Next
        SplitContainer1.TabIndex = 1
        ' An indirect flow always shows its own panel and adds the mechanical data only when it is
        ' not natural. A direct flow shows the mechanical data first and its direct-only fields
        ' second.
        If Not boolDiretta Then
            Mostra_DatiPortataIndiretta()
            If Not boolNaturale Then
                Mostra_DatiVentilazioneMeccanica(PortataIndiretta.PortataMeccanica)
            End If
        Else
            If Not boolNaturale Then
                Mostra_DatiVentilazioneMeccanica(PortataDirettaMeccanica.PortataMeccanica)
                Mostra_DatiPortataDiretta_VentilazioneMeccanica()
            End If
        End If
        ' Filling the controls fires their change handlers, which set Modificato. Clearing it here
        ' means a freshly opened, untouched form closes on Cancel without a prompt.
        Modificato = False
    End Sub


    Private Sub Salva()
        On Error Resume Next

        If Not boolDiretta Then
            Salva_DatiPortataIndiretta()
            If Not boolNaturale Then
                Salva_DatiVentilazioneMeccanica(PortataIndiretta.PortataMeccanica)
            End If
        Else
            ' Unlike Mostra, this branch does not test boolNaturale, because the direct
            ' constructor always sets it to False.
            Salva_DatiVentilazioneMeccanica(PortataDirettaMeccanica.PortataMeccanica)
            Salva_DatiPortataDiretta_VentilazioneMeccanica()
        End If
        Modificato = False
    End Sub


    Private Function ControlliCampi_Indiretta() As Boolean
        On Error Resume Next

        ControlliCampi_Indiretta = False
        ' On an edit the entry being edited is in this collection too. It is skipped by comparing
        ' GUIDs, so keeping its own name is allowed while another entry's name is rejected. The
        ' text is passed through the same transform used when saving, so the comparison matches
        ' the stored form.
        For Each Portata As Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta In collPortateIndirette
            If NuovoInserimentoIndiretta Then
                If Portata.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) Then
                    MsgBox(My.Resources.La_portata_indiretta_con_la_de, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtNome.Focus()
                    Exit Function
                End If
            Else
                If Portata.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) And Portata.GUID <> PortataIndiretta.GUID Then
                    MsgBox(My.Resources.La_portata_indiretta_con_la_de, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtNome.Focus()
                    Exit Function
                End If
            End If
        Next Portata

        ' The source must be chosen. The message depends on the type: zone or sunspace versus
        ' Trombe wall.
        If (cmbFlussoProvenienteDa_Indiretta.SelectedIndex = -1) Then
            Dim s As String = ""
            Select Case PortataIndiretta.Tipologia
                Case Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
                    s = My.Resources.E_necessario_selezionare_la_zo0
                Case Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.MURO_TROMBE
                    s = My.Resources.E_necessario_selezionare_il_mu
            End Select
            MsgBox(s, MsgBoxStyle.Information, "TERMOLOG")
            cmbFlussoProvenienteDa_Indiretta.Focus()
        ElseIf PortataIndiretta.Tipologia = Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA Then
            ' Aw must be strictly positive, and only for the unheated zone or sunspace type. A
            ' Trombe wall passes once a source is selected.
            Dim Aw As Single = txtAw_Indiretta.Text
            If Aw <= 0 Then
                MsgBox(My.Resources.L_area_totale_delle_aperture_t, MsgBoxStyle.Information, My.Resources.Attenzione)
                txtAw_Indiretta.Focus()
                Exit Function
            End If
            ControlliCampi_Indiretta = True
        Else
            ControlliCampi_Indiretta = True
        End If

    End Function

    Private Function ControlliCampi() As Boolean
        On Error Resume Next

        ControlliCampi = False

        ' The name is checked for emptiness before any mode-specific check. An indirect natural
        ' flow runs only the indirect checks, and a direct flow runs only the mechanical ones.
        If txtNome.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_una_desc, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Function
        End If

        If Not boolDiretta Then
            If Not ControlliCampi_Indiretta() Then Exit Function
            ' The two Ifs on one line mean the mechanical checks run only for an indirect flow
            ' that is not natural.
            If Not boolNaturale Then If Not ControlliCampi_Meccanica() Then Exit Function
        Else
            If Not ControlliCampi_Meccanica() Then Exit Function
        End If

        ControlliCampi = True
    End Function

    Private Sub butRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRegistra.Click
        On Error Resume Next
        ' Saving and closing with OK happen only when every visible field passes validation.
        ' Otherwise the form stays open with focus on the field that failed.
        If Me.ControlliCampi() Then
            Salva()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub butAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAnnulla.Click
        On Error Resume Next
        If Modificato Then
            ' Answering No to the abandon prompt keeps the dialog open with its edits.
            If MsgBox(Strumenti.Programma.Msgbox_Abbandonare, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmbFlussoProvenienteDa_Indiretta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFlussoProvenienteDa_Indiretta.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub txtAw_Indiretta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAw_Indiretta.TextChanged
        Modificato = True
    End Sub

    Private Sub Mostra_DatiPortataIndiretta()
        On Error Resume Next
        txtNome.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(PortataIndiretta.Nome)
        ' The saved source id is matched against the id stored in each item. If nothing matches,
        ' the first source is selected by default.
        For Each el As Strumenti.clElementoComboInfoAggiuntiva In cmbFlussoProvenienteDa_Indiretta.Items
            If el.InfoAggiuntiva = PortataIndiretta.ID Then
                cmbFlussoProvenienteDa_Indiretta.SelectedItem = el
                Exit For
            End If
        Next el

        If cmbFlussoProvenienteDa_Indiretta.SelectedIndex = -1 Then
            cmbFlussoProvenienteDa_Indiretta.SelectedIndex = 0
        End If

        ' Aw is shown with one decimal, and Salva_DatiPortataIndiretta compares against this exact
        ' string to detect whether the user changed it.
        txtAw_Indiretta.Text = Format(PortataIndiretta.Aw, "#,##0.0")
    End Sub

    Private Sub Mostra_DatiPortataDiretta_VentilazioneMeccanica()
        On Error Resume Next
        txtNome.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(PortataDirettaMeccanica.Nome)
        chkFlussoEspulsoAmbienteNon_Diretta.Checked = PortataDirettaMeccanica.boolFlussoEspulsoAmbienteNon
        For Each el As Strumenti.clElementoComboInfoAggiuntiva In cmbZNR_Serra_Diretta.Items
            If el.InfoAggiuntiva = PortataDirettaMeccanica.IDZNR_Serra Then
                cmbZNR_Serra_Diretta.SelectedItem = el
                Exit For
            End If
        Next el

        ' Unlike the indirect case, the fallback to the first zone is guarded by a count check, so
        ' an empty zone list leaves nothing selected.
        If cmbZNR_Serra_Diretta.SelectedIndex = -1 And cmbZNR_Serra_Diretta.Items.Count > 0 Then
            cmbZNR_Serra_Diretta.SelectedIndex = 0
        End If

    End Sub
    Private Sub Mostra_DatiVentilazioneMeccanica(ByVal VentilazioneMeccanica As Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica)
        On Error Resume Next

        ' The ventilation type list is rebuilt first. Setting its SelectedIndex below fires its
        ' handler, which rebuilds the fan-mode list and selects the first mode.
        CaricaCombo_TipologiaVentilazione()
        Select Case QualeServizio
            Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                lblT_ImmissioneFlussoAria.Text = My.Resources.Temperatura_invernale_di_immis
            Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                lblT_ImmissioneFlussoAria.Text = My.Resources.Temperatura_estiva_di_immissio
            Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                lblT_ImmissioneFlussoAria.Text = My.Resources.Temperatura_di_immissione_del_
        End Select

        ' Free cooling applies only to the cooling service, so its checkbox and help picture are
        ' shown only then.
        chkFreeCooling.Visible = QualeServizio = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
        PictureBoxFreeCooling.Visible = QualeServizio = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento

        cmbTipologiaVentilazione.SelectedIndex = VentilazioneMeccanica.cmbTipologiaVentilazione
        chkFreeCooling.Checked = VentilazioneMeccanica.boolFreeCooling
        cmbTipologiaDiffusore.SelectedIndex = VentilazioneMeccanica.cmbTipologiaDiffusore
        chkImpiantoMistoAriaAcqua.Checked = VentilazioneMeccanica.boolImpiantoMistoAriaAcqua
        cmbDescrizioneImpiantoMisto.SelectedIndex = VentilazioneMeccanica.cmbDescrizioneImpiantoMisto

        ' This must come after the type index is set, since that handler replaces the fan-mode
        ' items. Assigning Text selects the matching item, and its handler then shows the flow,
        ' temperature and recovery panels for that mode.
        cmbFunzionamentoVentilatori.Text = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(VentilazioneMeccanica.enumFunzionamentoVentilatori)
        txtEtahru_eff.Text = Format(VentilazioneMeccanica.Eta_hru_eff, "0.00")

        Dim FT As Double
        ' Flows are stored in m³/s, and mch records that the user worked in m³/h. For example, a
        ' stored qve_ext of 0.05 with mch set is shown as 0.05 × 3600 = 180.0, while without mch
        ' it shows 0.0500.
        FT = IIf(VentilazioneMeccanica.mch, 3600, 1)

        If VentilazioneMeccanica.mch Then
            txtqve_ext.Text = Format(VentilazioneMeccanica.qve_ext * FT, "#,##0.0")
            txtqve_sup.Text = Format(VentilazioneMeccanica.qve_sup * FT, "#,##0.0")
            txtqve_night.Text = Format(VentilazioneMeccanica.qve_night * FT, "#,##0.0")
        Else
            txtqve_ext.Text = Format(VentilazioneMeccanica.qve_ext, "#,##0.0000")
            txtqve_sup.Text = Format(VentilazioneMeccanica.qve_sup, "#,##0.0000")
            txtqve_night.Text = Format(VentilazioneMeccanica.qve_night, "#,##0.0000")
        End If


        ' Tag "A" tells the unit handler that this index change is programmatic. The handler then
        ' only refreshes labels and does not rescale the text boxes, which already hold values in
        ' the target unit.
        cmbUM.Tag = "A"
        cmbUM.SelectedIndex = IIf(VentilazioneMeccanica.mch, 1, 0)
        cmbUM.Tag = ""
        cmbUM2.Tag = "A"
        cmbUM2.SelectedIndex = IIf(VentilazioneMeccanica.mch, 1, 0)
        cmbUM2.Tag = ""
        chkPresenteSistemaControlloPortata.Checked = VentilazioneMeccanica.boolPresenteSistemaControlloPortata
        ' The first sensor index is set before the second, because its handler rebuilds the second
        ' list and resets it to index 0.
        cmbTipoSensore.SelectedIndex = VentilazioneMeccanica.cmbTipoSensore
        cmbTipoSensore2.SelectedIndex = VentilazioneMeccanica.cmbTipoSensore2
        chkFlussoAria.Checked = VentilazioneMeccanica.boolFlussoAria
        txtT_ImmissioneFlussoAria.Text = Format(VentilazioneMeccanica.T_ImmissioneFlussoAria, "#,##0.00")
    End Sub
    Private Sub CaricaCombo_TipologiaVentilazione()
        On Error Resume Next
        cmbTipologiaVentilazione.Items.Clear()
        cmbTipologiaVentilazione.Items.Add("Ventilazione meccanica controllata")
        cmbTipologiaVentilazione.Items.Add("Ventilazione ibrida (meccanica e naturale)")
        ' The third type (mechanical ventilation from an air-conditioning system) is offered only
        ' for heating or cooling. Its index 2 is what shows the mixed air-water panel.
        If QualeServizio <> Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione Then cmbTipologiaVentilazione.Items.Add("Ventilazione meccanica controllata da impianto di c" & _
            "limatizzazione")
    End Sub
    Private Sub CaricaCombo()
        On Error Resume Next

        ' Both unit combos list m³/s at index 0 and m³/h at index 1. Salva, vMax and the
        ' conversion handler all rely on this order.
        cmbUM.Items.Clear()
        cmbUM.Items.Add("m³/s")
        cmbUM.Items.Add("m³/h")

        cmbUM.Tag = "A"
        cmbUM.SelectedIndex = 0
        cmbUM.Tag = ""

        cmbUM2.Items.Clear()
        cmbUM2.Items.Add("m³/s")
        cmbUM2.Items.Add("m³/h")

        cmbUM2.Tag = "A"
        cmbUM2.SelectedIndex = 0
        cmbUM2.Tag = ""

        ' The diffuser, mixed-system and sensor choices are saved as plain SelectedIndex values.
        ' Changing the order or the number of items would change the meaning of data already
        ' saved.
        cmbTipologiaDiffusore.Items.Clear()
        cmbTipologiaDiffusore.Items.Add("Informazione non nota")
        cmbTipologiaDiffusore.Items.Add("Diffusore a effetto elicoidale o turbolento")
        cmbTipologiaDiffusore.Items.Add("Diffusore a ugello (per lunga gittata)")
        cmbTipologiaDiffusore.Items.Add("Diffusore lineare a feritoia con lancio a getto non tangenziale")
        cmbTipologiaDiffusore.Items.Add("Diffusore (circolari o quadrati) a coni o settori concentrici")
        cmbTipologiaDiffusore.Items.Add("Diffusore lineare a feritoia con lancio tangenziale")
        cmbTipologiaDiffusore.Items.Add("Bocchetta a singolo o doppio filare di alette (a parete)")
        cmbTipologiaDiffusore.Items.Add("Diffusore a micro-ugelli")
        cmbTipologiaDiffusore.Items.Add("Diffusore a dislocamento, versioni cilindriche o piane")
        cmbTipologiaDiffusore.Items.Add("Diffusore a dislocamento per installazione sotto poltrona o a gradino (o " & _
            "similari)")
        cmbTipologiaDiffusore.Items.Add("Diffusore ad alta induzione da pavimento")

        cmbDescrizioneImpiantoMisto.Items.Clear()
        cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria separata dalla primaria e diffusore discorde")
        cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria separata dalla primaria e diffusore concorde")
        cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria separata dalla primaria e diffusore centrale")
        cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria combinata alla primaria non attrav" & _
            "ersante la batteria")
        cmbDescrizioneImpiantoMisto.Items.Add("Ventilconvettori aria secondaria combinata alla primaria attraversa" & _
            "nte la batteria")
        cmbDescrizioneImpiantoMisto.Items.Add("Pannelli radianti con diffusori a soffitto")
        cmbDescrizioneImpiantoMisto.Items.Add("Pannelli radianti con diffusori a pavimento")
        cmbDescrizioneImpiantoMisto.Items.Add("Pannelli radianti con diffusori in altra posizione")

        cmbTipoSensore.Items.Clear()
        cmbTipoSensore.Items.Add("Presenza")
        cmbTipoSensore.Items.Add("Movimento")
        cmbTipoSensore.Items.Add("CO2")


        cmbZNR_Serra_Diretta.Items.Clear()


        ' This is the same zone filter as the indirect source list: TipoZNR 0 or 1, with the zone
        ' id stored in each item for IDZNR_Serra.
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
            Dim Zna As Archivi.clProprietaProgetto.TIPO_ZONE = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
            Select Case Zna.TipoZNR
                Case 0, 1
                    Dim el As New Strumenti.clElementoComboInfoAggiuntiva
                    el.Text = Zna.Nome
                    el.InfoAggiuntiva = Zna.id
                    cmbZNR_Serra_Diretta.Items.Add(el)
                    el = Nothing
            End Select
        Next i
    End Sub

    Private Sub chkFlussoAria_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlussoAria.CheckedChanged
        Modificato = True
        ' The supply temperature panel follows the checkbox. ControlliCampi_Meccanica checks the
        ' temperature only while this box is checked.
        PanelTFlussoAria.Visible = chkFlussoAria.Checked
    End Sub

    Private Sub Salva_DatiPortataIndiretta()
        On Error Resume Next
        PortataIndiretta.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)
        ' This cast assumes a source is selected, which ControlliCampi_Indiretta requires before
        ' Salva runs.
        PortataIndiretta.ID = CType(cmbFlussoProvenienteDa_Indiretta.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        ' The text is converted implicitly. It was shown with "#,##0.0", so a typed value keeps
        ' only as many decimals as the user entered. Untouched text keeps the stored value.
        If txtAw_Indiretta.Text <> Format(PortataIndiretta.Aw, "#,##0.0") Then PortataIndiretta.Aw = txtAw_Indiretta.Text
    End Sub

    Private Sub Salva_DatiPortataDiretta_VentilazioneMeccanica()
        On Error Resume Next
        PortataDirettaMeccanica.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)
        PortataDirettaMeccanica.boolFlussoEspulsoAmbienteNon = chkFlussoEspulsoAmbienteNon_Diretta.Checked
        ' The zone id is saved even while the checkbox is cleared and the combo is disabled.
        PortataDirettaMeccanica.IDZNR_Serra = CType(cmbZNR_Serra_Diretta.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
    End Sub
    Private Sub Salva_DatiVentilazioneMeccanica(ByVal VentilazioneMeccanica As Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica)
        On Error Resume Next

        VentilazioneMeccanica.cmbTipologiaVentilazione = cmbTipologiaVentilazione.SelectedIndex
        VentilazioneMeccanica.cmbTipologiaDiffusore = cmbTipologiaDiffusore.SelectedIndex

        VentilazioneMeccanica.boolImpiantoMistoAriaAcqua = chkImpiantoMistoAriaAcqua.Checked
        VentilazioneMeccanica.cmbDescrizioneImpiantoMisto = cmbDescrizioneImpiantoMisto.SelectedIndex

        ' The fan mode is stored as an enum by mapping back from the displayed text, the reverse
        ' of Stringa_FunzionamentoVentilatori in Mostra_DatiVentilazioneMeccanica.
        VentilazioneMeccanica.enumFunzionamentoVentilatori = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Enum_FunzionamentoVentilatori(cmbFunzionamentoVentilatori.Text)

        ' The efficiency text is converted implicitly. Validation has already required a value in
        ' (0, 1] when its panel is visible.
        VentilazioneMeccanica.Eta_hru_eff = txtEtahru_eff.Text

        Dim FT As Double
        ' On-screen values are converted back to m³/s. For example, 180.0 typed in m³/h becomes
        ' 180 / 3600 = 0.05, and in m³/s the divisor is 1.
        FT = IIf(cmbUM.SelectedIndex = 1, 3600, 1)


        VentilazioneMeccanica.qve_ext = txtqve_ext.Text / FT
        VentilazioneMeccanica.qve_sup = txtqve_sup.Text / FT


        ' For heating the night flow and free cooling are forced to 0 and False, whatever the
        ' hidden controls hold.
        If QualeServizio <> Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento Then
            VentilazioneMeccanica.qve_night = txtqve_night.Text / FT
            VentilazioneMeccanica.boolFreeCooling = chkFreeCooling.Checked
        Else
            VentilazioneMeccanica.qve_night = 0
            VentilazioneMeccanica.boolFreeCooling = False
        End If

        ' The unit is saved after the values, so that Mostra_DatiVentilazioneMeccanica can show
        ' them again in the same unit.
        VentilazioneMeccanica.mch = (cmbUM.SelectedIndex = 1)

        VentilazioneMeccanica.boolPresenteSistemaControlloPortata = chkPresenteSistemaControlloPortata.Checked
        VentilazioneMeccanica.cmbTipoSensore = cmbTipoSensore.SelectedIndex
        VentilazioneMeccanica.cmbTipoSensore2 = cmbTipoSensore2.SelectedIndex

        VentilazioneMeccanica.boolFlussoAria = chkFlussoAria.Checked
        VentilazioneMeccanica.T_ImmissioneFlussoAria = txtT_ImmissioneFlussoAria.Text

    End Sub

    Function ControlliCampi_Meccanica() As Boolean
        On Error Resume Next

        Const Titolo As String = "Ventilazione"
        ControlliCampi_Meccanica = False

        ' Each block runs only while its panel is visible. Panel visibility is set by the fan-mode
        ' handler and, for the night flow, by the free-cooling checkbox, so hidden fields are
        ' never checked. The night flow must be strictly positive.
        If Panel_qve_night.Visible Then
            If txtqve_night.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor63, MsgBoxStyle.Exclamation, Titolo)
                txtqve_night.Focus()
                Exit Function
            ElseIf IsNumeric(txtqve_night.Text) = False OrElse txtqve_night.Text <= 0 Then
                MsgBox(My.Resources.Il_valore_della_portata_d_aria, MsgBoxStyle.Exclamation, Titolo)
                txtqve_night.Focus()
                Exit Function
            End If
        End If

        If Panel_qve_ext.Visible Then
            If txtqve_ext.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor64, MsgBoxStyle.Exclamation, Titolo)
                txtqve_ext.Focus()
                Exit Function
            ElseIf IsNumeric(txtqve_ext.Text) = False OrElse txtqve_ext.Text < 0 Then
                MsgBox(My.Resources.Il_valore_della_portata_di_est, MsgBoxStyle.Exclamation, Titolo)
                txtqve_ext.Focus()
                Exit Function
            ElseIf txtqve_ext.Text > vMax() Then
                If MsgBox(My.Resources.Il_valore_della_portata_di_est0, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Titolo) = MsgBoxResult.No Then
                    txtqve_ext.Focus()
                    Exit Function
                End If
            End If
        End If

        If Panel_qve_sup.Visible Then
            If txtqve_sup.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor65, MsgBoxStyle.Exclamation, Titolo)
                txtqve_sup.Focus()
                Exit Function
            ElseIf IsNumeric(txtqve_sup.Text) = False OrElse txtqve_sup.Text < 0 Then
                MsgBox(My.Resources.il_valore_della_portata_di_imm, MsgBoxStyle.Exclamation, Titolo)
                txtqve_sup.Focus()
                Exit Function
            ElseIf txtqve_sup.Text > vMax() Then
                If MsgBox(My.Resources.Il_valore_della_portata_di_imm0, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Titolo) = MsgBoxResult.No Then
                    txtqve_sup.Focus()
                    Exit Function
                End If
            End If
        End If

        ' The temperature is checked only when its checkbox is set. The message suffix names the
        ' winter, summer or general supply temperature according to the service.
        If PanelPreRISCPreRAFF.Visible Then
            If (chkFlussoAria.Checked) Then
                Dim s As String = ""
                Select Case QualeServizio
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                        s = My.Resources._della_temperatura_estiva_di_i
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                        s = My.Resources._della_temperatura_invernale_d
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                        s = My.Resources._della_temperatura_invernale_d0

                End Select
                If txtT_ImmissioneFlussoAria.Text = "" OrElse Not IsNumeric(txtT_ImmissioneFlussoAria.Text) Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor66 & s, MsgBoxStyle.Exclamation, Titolo)
                    txtT_ImmissioneFlussoAria.Focus()
                    Exit Function
                End If

                Select Case QualeServizio
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                        ' For heating the supply temperature may not exceed the zone's heating set
                        ' point. For cooling it may not be below the cooling set point. For
                        ' ventilation no bound applies.
                        If txtT_ImmissioneFlussoAria.Text > ZR.TempIntRiscaldamento Then
                            MsgBox(My.Resources.Il_valore_della_temperatura_in & Format(ZR.TempIntRiscaldamento, "#,##0.0") & " °C].", MsgBoxStyle.Exclamation, Titolo)
                            txtT_ImmissioneFlussoAria.Focus()
                            Exit Function
                        End If
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                        If txtT_ImmissioneFlussoAria.Text < ZR.TempIntRaffrescamento Then
                            MsgBox(My.Resources.Il_valore_della_temperatura_es & Format(ZR.TempIntRaffrescamento, "#,##0.0") & " °C].", MsgBoxStyle.Exclamation, Titolo)
                            txtT_ImmissioneFlussoAria.Focus()
                            Exit Function
                        End If
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                End Select

            End If
        End If


        ' Heat recovery efficiency must lie in (0, 1]. Negative values, values above 1 and exactly
        ' 0 each get their own message.
        If PanelEtahru_eff.Visible Then
            If txtEtahru_eff.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor67, MsgBoxStyle.Exclamation, Titolo)
                txtEtahru_eff.Focus()
                Exit Function
            ElseIf IsNumeric(txtEtahru_eff.Text) = False OrElse txtEtahru_eff.Text < 0 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_del_r, MsgBoxStyle.Exclamation, Titolo)
                txtEtahru_eff.Focus()
                Exit Function
            ElseIf txtEtahru_eff.Text > 1 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_del_r0, MsgBoxStyle.Exclamation, Titolo)
                txtEtahru_eff.Focus()
                Exit Function
            ElseIf txtEtahru_eff.Text = 0 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_del_r1, MsgBoxStyle.Exclamation, Titolo)
                txtEtahru_eff.Focus()
                Exit Function
            End If
        End If

        ControlliCampi_Meccanica = True
    End Function
    Private Sub cmbFunzionamentoVentilatori_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFunzionamentoVentilatori.SelectedIndexChanged
        On Error Resume Next
        Modificato = True

        ' Every mode-dependent panel is hidden first, and then only those for the chosen mode are
        ' shown. Double fans with recovery show both flows, the supply temperature and efficiency.
        ' Without recovery they show the same minus efficiency. Supply-only shows supply and
        ' temperature, and extract-only shows only the extract flow.
        Panel_qve_ext.Visible = False
        Panel_qve_sup.Visible = False
        PanelPreRISCPreRAFF.Visible = False
        PanelEtahru_eff.Visible = False
        Panel_Diretta_Immissione_Estrazione.Visible = False
        Select Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Enum_FunzionamentoVentilatori(cmbFunzionamentoVentilatori.Text)
            Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                Panel_qve_ext.Visible = True
                Panel_qve_sup.Visible = True
                PanelPreRISCPreRAFF.Visible = True
                boolSempliceFlusso = False
                PanelEtahru_eff.Visible = True
            Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_senza_recupero
                Panel_qve_ext.Visible = True
                Panel_qve_sup.Visible = True
                PanelPreRISCPreRAFF.Visible = True
                boolSempliceFlusso = False
            Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione
                Panel_qve_sup.Visible = True
                PanelPreRISCPreRAFF.Visible = True
                ' The extracted-to-unheated-zone option exists only in direct mode and only for a
                ' single fan.
                Panel_Diretta_Immissione_Estrazione.Visible = boolDiretta
                boolSempliceFlusso = True
            Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                Panel_qve_ext.Visible = True
                Panel_Diretta_Immissione_Estrazione.Visible = boolDiretta
                boolSempliceFlusso = True
        End Select
        ' When that option is hidden, its checkbox is cleared, so Salva never saves it as set for
        ' a mode that does not offer it.
        If Panel_Diretta_Immissione_Estrazione.Visible = False Then
            chkFlussoEspulsoAmbienteNon_Diretta.Checked = False
        End If
    End Sub

    Private Sub cmbTipoSensore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoSensore.SelectedIndexChanged
        On Error Resume Next
        Modificato = True
        ' The second sensor list depends on the first: presence offers three options, motion and
        ' CO2 offer two. Index 0 is selected each time, so the saved cmbTipoSensore2 index means
        ' different things depending on cmbTipoSensore.
        cmbTipoSensore2.Items.Clear()
        Select Case cmbTipoSensore.SelectedIndex
            Case 0 'presenza
                cmbTipoSensore2.Items.Add("Bocchetta con rilevatore di presenza integrato")
                cmbTipoSensore2.Items.Add("Modulo di regolazione della portata")
                cmbTipoSensore2.Items.Add("Ventilatore a velocità variabile")
            Case 1 'moto
                cmbTipoSensore2.Items.Add("Modulo di regolazione della portata")
                cmbTipoSensore2.Items.Add("Ventilatore a velocità variabile")
            Case 2 'co2
                cmbTipoSensore2.Items.Add("Modulo di regolazione della portata")
                cmbTipoSensore2.Items.Add("Ventilatore a velocità variabile")
        End Select
        cmbTipoSensore2.SelectedIndex = 0
    End Sub

    Private Sub chkPresenteSistemaControlloPortata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPresenteSistemaControlloPortata.CheckedChanged
        Modificato = True
        PanelTipoSensore.Visible = chkPresenteSistemaControlloPortata.Checked
    End Sub

    Private Sub chkFreeCooling_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFreeCooling.CheckedChanged
        Modificato = True
        ' The night flow panel needs both free cooling checked and the cooling service, matching
        ' the rule in Salva that discards the night flow for heating.
        Panel_qve_night.Visible = chkFreeCooling.Checked And QualeServizio = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento

    End Sub

    Private Sub chkImpiantoMistoAriaAcqua_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImpiantoMistoAriaAcqua.CheckedChanged
        On Error Resume Next
        Modificato = True
        cmbDescrizioneImpiantoMisto.Visible = chkImpiantoMistoAriaAcqua.Checked
        PictureBox_DescrizioneImpiantoMisto.Visible = chkImpiantoMistoAriaAcqua.Checked

    End Sub

    Private Sub PictureBox_DescrizioneImpiantoMisto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_DescrizioneImpiantoMisto.Click
        On Error Resume Next
        ' Each mixed-system index has a title and a description. Only indices 0 and 1 add a third
        ' example line, and an empty third line is left out of the message.
        Dim s1 = "", s2 = "", s3 = ""
        Select Case cmbDescrizioneImpiantoMisto.SelectedIndex
            Case 0
                s1 = My.Resources.Ventilconvettori_che_trattano_
                s2 = My.Resources.Lancio_dell_aria_immessa_dal_d
                s3 = My.Resources._Per_esempio_si_ha_questa_cond
            Case 1
                s1 = My.Resources.Ventilconvettori_che_trattano_
                s2 = My.Resources.Lancio_dell_aria_immessa_dal_d0
                s3 = My.Resources._Per_esempio_si_ha_questa_cond0
            Case 2
                s1 = My.Resources.Ventilconvettori_che_trattano_
                s2 = My.Resources.Flusso_aria_immessa_dal_diffus
            Case 3
                s1 = My.Resources.Diffusione_combinata_dell_aria
                s2 = My.Resources.Flusso_aria_immessa_non_attrav
            Case 4
                s1 = My.Resources.Diffusione_combinata_dell_aria
                s2 = My.Resources.Flusso_aria_immessa_attraversa
            Case 5
                s1 = My.Resources.Impianto_con_pannelli_a_pavime
                s2 = My.Resources.Pannello_radiante_a_soffitto_e
            Case 6
                s1 = My.Resources.Impianto_con_pannelli_a_pavime
                s2 = My.Resources.Pannello_radiante_a_pavimento_
            Case 7
                s1 = My.Resources.Impianto_con_pannelli_a_pavime
                s2 = My.Resources.In_tutti_gli_altri_casi

        End Select

        MsgBox(s1 & vbCr & s2 & IIf(s3 <> "", vbCr & s3, ""), MsgBoxStyle.Information, "TERMOLOG")
    End Sub

    Private Sub cmbTipologiaVentilazione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipologiaVentilazione.SelectedIndexChanged
        On Error Resume Next
        Modificato = True
        cmbFunzionamentoVentilatori.Items.Clear()

        ' For an indirect mechanical flow the two double-fan modes are not offered, so only supply
        ' and extract single fans remain. Natural and direct modes get all modes.
        Dim vvbA As Boolean = (Not boolNaturale) And (Not boolDiretta)
        If Not vvbA Then
            cmbFunzionamentoVentilatori.Items.Add(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero))
            cmbFunzionamentoVentilatori.Items.Add(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_senza_recupero))
        End If
        cmbFunzionamentoVentilatori.Items.Add(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione))
        ' Index 2 (the air-conditioning type) shows the mixed air-water panel and drops the
        ' extract-only mode.
        Select Case cmbTipologiaVentilazione.SelectedIndex
            Case 2
                PanelImpiantoMistoAriaAcqua.Visible = True
            Case Else
                PanelImpiantoMistoAriaAcqua.Visible = False
                cmbFunzionamentoVentilatori.Items.Add(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione))
        End Select
        ' Resetting to the first mode fires the fan-mode handler, so the panels always match a
        ' valid mode after the type changes.
        cmbFunzionamentoVentilatori.SelectedIndex = 0
    End Sub

    Private Sub PictureBox_Etahrueff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_Etahrueff.Click
        MsgBox(My.Resources.E_necessario_inserire_un_numer, MsgBoxStyle.Information, "TERMOLOG")
    End Sub

    Private Sub txtqve_night_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtqve_night.TextChanged
        Modificato = True
    End Sub


    Private Sub cmbTipologiaDiffusore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipologiaDiffusore.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub cmbDescrizioneImpiantoMisto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDescrizioneImpiantoMisto.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub txtEtahru_eff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEtahru_eff.TextChanged
        Modificato = True
    End Sub

    Private Sub txtqve_ext_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtqve_ext.TextChanged
        Modificato = True
    End Sub

    Private Sub txtqve_sup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtqve_sup.TextChanged
        Modificato = True
    End Sub

    Private Sub cmbTipoSensore2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoSensore2.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub txtT_ImmissioneFlussoAria_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtT_ImmissioneFlussoAria.TextChanged
        Modificato = True
    End Sub

    Private Sub PictureBoxFreeCooling_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFreeCooling.Click
        MsgBox(My.Resources.Free_Cooling, MsgBoxStyle.Information, "TERMOLOG")
    End Sub

    Private Sub chkFlussoEspulsoAmbienteNon_Diretta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlussoEspulsoAmbienteNon_Diretta.CheckedChanged
        On Error Resume Next
        Modificato = True
        If chkFlussoEspulsoAmbienteNon_Diretta.Checked Then
            ' The option needs at least one unheated zone or sunspace. With none, a message is
            ' shown and the box is unchecked again. That uncheck fires this handler once more,
            ' which then disables the zone combo.
            Dim er As Integer = progettoCorrente.IstanzaProprieta.Conta_ZoneNonRiscaldate + progettoCorrente.IstanzaProprieta.Conta_SerreSolari
            If er = 0 Then
                MsgBox(My.Resources.Nella_relazione_non_risultano_ & vbCr & My.Resources.Per_indicare_uno_scambio_di_ve, MsgBoxStyle.Information, "TERMOLOG")
                chkFlussoEspulsoAmbienteNon_Diretta.Checked = False
                Exit Sub
            End If
        End If
        ' The zone combo can be used only while the checkbox is set.
        cmbZNR_Serra_Diretta.Enabled = chkFlussoEspulsoAmbienteNon_Diretta.Checked
    End Sub

    Private Sub cmbZNR_Serra_Diretta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZNR_Serra_Diretta.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub frm_Locale_Portata_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The call refreshes both maximum-flow labels once the form is on screen; the returned
        ' value is not needed here.
        vMax()
        txtNome.Focus()
    End Sub

    Private Sub cmbUM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUM.SelectedIndexChanged, cmbUM2.SelectedIndexChanged
        On Error Resume Next
        ' Both unit combos share this handler. The label and maximum are refreshed even for
        ' programmatic changes marked with Tag "A", before the early exit.
        Label14.Text = cmbUM.Text
        vMax()

        ' A user change syncs the other combo under the Tag guard, so the sync does not convert a
        ' second time.
        If sender.Tag = "A" Then Exit Sub
        If sender Is cmbUM Then
            cmbUM2.Tag = "A"
            cmbUM2.SelectedIndex = cmbUM.SelectedIndex
            cmbUM2.Tag = ""
        Else
            cmbUM.Tag = "A"
            cmbUM.SelectedIndex = cmbUM2.SelectedIndex
            cmbUM.Tag = ""
        End If

        ' The text boxes still hold values in the previous unit. Going to m³/h multiplies by 3600,
        ' and going to m³/s divides by 3600. For example, 0.0500 m³/s becomes 180.0 m³/h, and
        ' 180.0 m³/h becomes 0.0500 m³/s.
        Dim Moltiplicatore As Double = IIf(cmbUM.SelectedIndex = 1, 3600, 1 / 3600)
        Dim EXT As Double = txtqve_ext.Text
        Dim SUP As Double = txtqve_sup.Text
        Dim NIGHT As Double = txtqve_night.Text

        EXT *= Moltiplicatore
        SUP *= Moltiplicatore
        NIGHT *= Moltiplicatore

        ' m³/h values are shown with one decimal and m³/s values with four, the same as in
        ' Mostra_DatiVentilazioneMeccanica.
        If cmbUM.SelectedIndex = 1 Then
            txtqve_ext.Text = EXT.ToString("#,##0.0")
            txtqve_sup.Text = SUP.ToString("#,##0.0")
            txtqve_night.Text = NIGHT.ToString("#,##0.0")
        Else
            txtqve_ext.Text = EXT.ToString("#,##0.0000")
            txtqve_sup.Text = SUP.ToString("#,##0.0000")
            txtqve_night.Text = NIGHT.ToString("#,##0.0000")
        End If
    End Sub
    Private Function vMax() As Double
        On Error Resume Next
        ' The base figure nMax comes from the zone classification and the room type. The maximum
        ' is 10 × nMax × net volume per hour. For example, nMax 2 and a volume of 50 give 1000 in
        ' m³/h, or 1000 / 3600 ≈ 0.2778 in m³/s.
        Dim nMax As Double = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.nMax(ZR.Classificazione, ZR.SubClassificazione, ilLocale.cmbTipologiaAmbiente)

        Dim NN As Double
        Dim f As String
        If cmbUM.SelectedIndex = 0 Then
            NN = 10 * nMax * ilLocale.VolumeNetto / 3600
            f = "N4"
        Else
            NN = 10 * nMax * ilLocale.VolumeNetto
            f = "N1"
        End If
        ' Both maximum labels show the same value. Their size changes move the tip boxes through
        ' the SizeChanged handlers at the end of the class.
        lblqveextmax.Text = String.Format("(max: {0} {1})", NN.ToString(f), cmbUM.Text)
        lblqvesupmax.Text = String.Format("(max: {0} {1})", NN.ToString(f), cmbUM.Text)
        Return NN
    End Function

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        ' ctrVentilazione.vCons returns a suggested flow already in the selected unit (the fourth
        ' argument tells it whether that is m³/h). The suggestion is written into the supply flow
        ' box with the precision used for that unit.
        Dim nMax As Double = ctrVentilazione.vCons(ZR, ilLocale, ilServizio, cmbUM.SelectedIndex = 1, False, Archivi.ClGlobal.prog.IsLombardia)
        If cmbUM.SelectedIndex = 0 Then
            txtqve_sup.Text = nMax.ToString("N4")
        Else

            txtqve_sup.Text = nMax.ToString("N1")
        End If

    End Sub


    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        ' The same suggestion is written into the extract flow box.
        Dim nMax As Double = ctrVentilazione.vCons(ZR, ilLocale, ilServizio, cmbUM.SelectedIndex = 1, False, Archivi.ClGlobal.prog.IsLombardia)
        If cmbUM.SelectedIndex = 0 Then
            txtqve_ext.Text = nMax.ToString("N4")
        Else

            txtqve_ext.Text = nMax.ToString("N1")
        End If
    End Sub

    Private Sub lblqvesupmax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblqvesupmax.SizeChanged
        ' Handles SizeChanged despite its name: it keeps the tip box 5 pixels to the right of the
        ' label as the label's text changes width.
        LogicalTipBox3.Left = lblqvesupmax.Left + lblqvesupmax.Width + 5
    End Sub

    Private Sub lblqveextmax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblqveextmax.SizeChanged
        LogicalTipBox4.Left = lblqveextmax.Left + lblqveextmax.Width + 5
    End Sub
End Class
