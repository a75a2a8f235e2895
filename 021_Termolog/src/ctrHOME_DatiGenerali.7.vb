' Sets up the general-data home control and adapts its intervention checkboxes to the project's
' intervention type. init_Form does most of the work. It sets painting styles and starts the
' WorkerComuni background worker. It then gives the input fields cue texts and numeric bounds, and
' fills the combo boxes, mostly through clProgetto's enum-to-text converters. When a global
' project ClGlobal.prog exists, it calls Mostra_layout_Intervento with that project's intervention
' type. Mostra_layout_Intervento shows, hides and relabels ChkristrRilevante, ChkCoinvolgeImpianto
' and ChkSoloGeneratore with their help icons, then unticks one checkbox that conflicts with
' another. Both methods run under On Error Resume Next, so a failing statement is skipped and the
' rest still runs.
Imports RensaTra.HelperUserControl
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Partial Public Class ctrHOME_DatiGenerali

    Private Sub init_Form()
        ' With On Error Resume Next, a statement that throws (for example a missing resource or
        ' control) is skipped silently, and initialisation goes on with the next line, so the
        ' later combos are still filled and no error is ever reported.
        On Error Resume Next

        ' Double buffering with user paint and all painting inside WM_PAINT reduces flicker when
        ' the many panels redraw; UpdateStyles applies the new styles to the already created
        ' control.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()

        tblIntervento.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink

        txtComune.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Testo

        ' The worker is created only once and started only when idle, because RunWorkerAsync on a
        ' busy BackgroundWorker throws; a second init_Form call during a run leaves the current
        ' run going.
        If WorkerComuni Is Nothing Then WorkerComuni = New System.ComponentModel.BackgroundWorker
        If Not WorkerComuni.IsBusy Then WorkerComuni.RunWorkerAsync()


        pctAlbedo.Image = My.Resources.Resources.punti
        btnMapsIndirizzo.Image = My.Resources.Resources.localizza_16
        btnMapsCoordinate.Image = My.Resources.Resources.localizza_16
        txtNCivico.TextBox.MaxLength = 12
        SetCueText(txtCAP, "CAP del comune")
        SetCueText(txtIndirizzo, My.Resources.Digita_l_indirizzo_dell_edific)
        SetCueText(txtNCivico, My.Resources.n_civico)
        SetCueText(txtDescrizione, My.Resources.Digita_la_descrizione_dell_edi)
        SetCueText(txtCoordinateGISLat, My.Resources.Latitudine)
        SetCueText(txtCoordinateGISLon, My.Resources.Longitudine)
        SetCueText(txtMotivazioneRilascio_ALTRO, My.Resources.Digita_le_motivazioni)
        SetCueText(txtCopertura_ALTRO_APE_Legge90, My.Resources.Digita_la_copertura)
        SetCueText(txtStruttura_ALTRO_APE_Legge90, My.Resources.Digita_la_struttura)
        SetCueText(txtCodiceEdScolastico, "Digita il codice edificio scolastico")
        ButtonX3.Image = My.Resources.Resources.elimina_16
        ButtonX4.Image = My.Resources.Resources.elimina_16
        init_Form_ToolTip()
        ButtonItem5.Visible = False
        Label16.Visible = False
        ButtonItem6.Visible = False

        tipRicavaDimensioniGrafica.SetMsgTip(Programma.File_Tooltip, "000029_Zone_ricavagrafico", Programma.Folder_ImmaginiHelp)

        ' The numeric arguments follow the pattern upper limit, decimal places, lower limit, as
        ' the coordinate calls show (latitude 90, 6, -90). Zone areas go up to 1,000,000, heights
        ' to 1,000, volumes and envelope surfaces to 1,000,000,000, all from 0, with decimals
        ' taken from Formattazione.
        HelperTextBox.InitNumericTextbox(txtSupLorda_Zona.TextBox, 1000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtSupUtile_Zona.TextBox, 1000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtHMediaLorda_Zona.TextBox, 1000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtHMediaNetta_Zona.TextBox, 1000, Formattazione.DecimaliL, 0)
        HelperTextBox.InitNumericTextbox(txtVLordo_Zona.TextBox, 1000000000, Formattazione.DecimaliVolume, 0)
        HelperTextBox.InitNumericTextbox(txtVNetto_Zona.TextBox, 1000000000, Formattazione.DecimaliVolume, 0)
        HelperTextBox.InitNumericTextbox(txtS_Parete_Esterno, 1000000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtS_Parete_ZNR, 1000000000, Formattazione.DecimaliArea, 0)

        HelperTextBox.InitNumericTextbox(txtS_Pavimento_Esterno, 1000000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtS_Pavimento_ZNR, 1000000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtS_Coperture_Esterno, 1000000000, Formattazione.DecimaliArea, 0)
        HelperTextBox.InitNumericTextbox(txtS_Coperture_ZNR, 1000000000, Formattazione.DecimaliArea, 0)
        ' Latitude is held to -90..90 and longitude to -180..180, both with 6 decimals.
        HelperTextBox.InitNumericTextbox(txtCoordinateGISLat, 90, 6, -90)
        HelperTextBox.InitNumericTextbox(txtCoordinateGISLon, 180, 6, -180)
        ' Construction year takes whole numbers 0..9999, while the number of units starts at 1
        ' instead of 0.
        HelperTextBox.InitNumericTextbox(txtAnnoCostruzione, 9999, 0, 0)
        HelperTextBox.InitNumericTextbox(txtNrUI.TextBox, 9999, 0, 1)


        ' The postal code accepts only the ten digits and at most 5 characters, and stays white
        ' whether it is read-only, required or normal.
        txtCAP.TipoInputTestuale = TipoInputTesto.Personalizzato
        txtCAP.TestoPersonalizzato = "0123456789"
        txtCAP.MaxLength = 5
        txtCAP.BackColorReadOnly = Color.White
        txtCAP.BackColor = Color.White
        txtCAP.BackColorRequired = Color.White

        ' Suggestions run from 1900 to the current year inclusive, giving Now.Year - 1899 entries,
        ' and become the year box's autocomplete source.
        Dim pAutoCompliteAnno As New AutoCompleteStringCollection
        Dim pAnno As Integer = Now.Year
        For pCont As Integer = 1900 To pAnno
            pAutoCompliteAnno.Add(pCont.ToString)
        Next
        txtAnnoCostruzione.AutoCompleteCustomSource = pAutoCompliteAnno

        ' caricamento combo
        PanelCuscino.Width = 10
        ' The main panel takes what is left of a 1050 pixel layout after the spacer: 1050 - 10 =
        ' 1040.
        PanelPrincipale.Width = 1050 - PanelCuscino.Width

        ' Pannelli interventi: 
        ExpandablePanelInterventi.Visible = False
        ' These three panels start hidden, yet the expandable initialisation below still runs on
        ' them.
        ExpandablePanelAnteOperam.Visible = False
        ExpandablePanelImmobile.Visible = False

        ' inizializzo expandable: 
        RibbonControl.initExpandable(ExpandablePanelInterventi, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelAnteOperam, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelDIA, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelIndirizzo, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelInterevnto, True, False, True)
        ' APE/AQE is the only panel initialised with False as its first flag; the other six share
        ' the same settings.
        RibbonControl.initExpandable(ExpandablePanelAPE_AQE, False, False, True)
        RibbonControl.initExpandable(ExpandablePanelImmobile, True, False, True)

        '-- init: cmbCTAnaliticoTabellare
        cmbCTAnaliticoTabellare.BeginUpdate()
        ' costruttiva: 
        cmbCTAnaliticoTabellare.Items.Clear()
        ' Tabellare is added first, so it sits at index 0 and Analitico at index 1, the same order
        ' in both method combos.
        cmbCTAnaliticoTabellare.Items.AddRange(New Object() {My.Resources.Tabellare0, My.Resources.Analitico0})
        cmbCTAnaliticoTabellare.EndUpdate()
        '-- init: cmbZCAnaliticoTabellare
        cmbZCAnaliticoTabellare.BeginUpdate()
        ' costruttiva: 
        cmbZCAnaliticoTabellare.Items.Clear()
        cmbZCAnaliticoTabellare.Items.AddRange(New Object() {My.Resources.Tabellare0, My.Resources.Analitico0})
        cmbZCAnaliticoTabellare.EndUpdate()

        ' The intervention layout is applied only when a global project exists; without one the
        ' checkboxes keep their designer state.
        If Not ClGlobal.prog Is Nothing Then
            Mostra_layout_Intervento(ClGlobal.prog.TipoIntervento_Legge90)
        End If

        ' inizializzo cmbAlbedo: 
        cmbAlbedo.BeginUpdate()
        Dim pListaAlbedo As New List(Of String)
        ' Entries 0..16 are the predefined albedo values (index = value; 0, no member, shows as Erba secca), which puts
        ' "Personalizzato" at index 17.
        For I = 0 To 16
            pListaAlbedo.Add(clProgetto.Albedo_FromENUM_ToStringa(I))
        Next
        pListaAlbedo.Add("Personalizzato")
        ' All 18 albedo entries are added in one AddRange between BeginUpdate and EndUpdate, so
        ' the list repaints once.
        cmbAlbedo.Items.AddRange(pListaAlbedo.ToArray)
        cmbAlbedo.EndUpdate()

        ' Four fixed text entries, with the first preselected; the drop-down is widened to 600 so
        ' that the long third entry is readable.
        With cmbTipoSuperBonus
            .ComboBox.Items.Add("Edificio Condominiale")
            .ComboBox.Items.Add("Edificio Unifamiliare")
            .ComboBox.Items.Add("Unità immobiliare funzionalmente indipendente e con accesso autonomo dall’esterno")
            .ComboBox.Items.Add("Categoria A/9 Aperti al pubblico ")

            .ComboBox.SelectedIndex = 0
            .ComboBox.DropDownWidth = 600
        End With

        ' Two fixed levels, with the first preselected.
        With cmbTrasmittanzaPiemonte
            .Items.Add("DGR 46-11968 1° livello")
            .Items.Add("DGR 46-11968 2° livello")

            .SelectedIndex = 0
        End With

        init_cmbClassificazione()

        ' Tag is "A" only while the date is set to today and empty right after. Any handler
        ' reading Tag during that change can therefore tell the assignment came from
        ' initialisation.
        DTDataDIA.Tag = "A"
        DTDataDIA.Value = Today.Date
        DTDataDIA.Tag = ""

        '--- COMBO: APE Legge 90: 

        cmbCopertura_APE_Legge90.BeginUpdate()
        ' Each combo is cleared before filling, so calling init_Form again does not duplicate
        ' entries; the four covering types are listed with ALTRO last.
        cmbCopertura_APE_Legge90.Items.Clear()
        cmbCopertura_APE_Legge90.Items.Add(clProgetto.Copertura_APE_Legge90_DaEnumAString(clProgetto.E_Copertura_APE_Legge90.MAGAZZINO__LOCALI_NON_CLIMATIZZATI))
        cmbCopertura_APE_Legge90.Items.Add(clProgetto.Copertura_APE_Legge90_DaEnumAString(clProgetto.E_Copertura_APE_Legge90.PIANO_TERRA_SOLETTA_SOTTOSTANTE))
        cmbCopertura_APE_Legge90.Items.Add(clProgetto.Copertura_APE_Legge90_DaEnumAString(clProgetto.E_Copertura_APE_Legge90.LATERIZIO_CLS))
        cmbCopertura_APE_Legge90.Items.Add(clProgetto.Copertura_APE_Legge90_DaEnumAString(clProgetto.E_Copertura_APE_Legge90.ALTRO))
        cmbCopertura_APE_Legge90.EndUpdate()


        '--- COMBO: APE Legge 90: 
        cmbCostruttiva_APE_Legge90.BeginUpdate()
        cmbCostruttiva_APE_Legge90.Items.Clear()

        ' Fifteen construction types are listed: thirteen by enum member and the last two by the
        ' raw values 13 and 14 passed to the same converter. A combo index follows this listing
        ' order.
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.MONOSTRATO))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.DOPPIO_STRATO_PORTANTE_SENZA_ISOLANTE))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.A_CAMERA_D_ARIA))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.MONOSTRATO_INTONACATO))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.DOPPIO_STRATO_PORTANTE))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.DOPPIO_STRATO_PORTANTE_ISOLATO__CAPPOTTO_))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.DOPPIO_STRATO_PORTANTE_ISOLATO_IN_SOFFITTO))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.DOPPIO_STRATO_PORTANTE_ISOLATO_IN_CAVITA))


        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.LEGNO))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.FERRO))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.CLS_TURCHI_ACCIAI))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.SPECCHIATURE_VETRO_ALUM))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(clProgetto.E_TipoCostruttiva_APE_Legge90.DOPPIO_STRATO_PORTANTE_ISOLATO_ALL_ESTERNO))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(13))
        cmbCostruttiva_APE_Legge90.Items.Add(clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(14))

        cmbCostruttiva_APE_Legge90.EndUpdate()
        ' The wider drop-down leaves room for the long construction descriptions.
        cmbCostruttiva_APE_Legge90.DropDownWidth = 450

        cmbStruttura_APE_Legge90.BeginUpdate()
        cmbStruttura_APE_Legge90.Items.Clear()

        ' Nine structure types, in this fixed order, with a 350 pixel drop-down.
        cmbStruttura_APE_Legge90.Items.Add(clProgetto.Struttura_APE_Legge90_DaEnumAString(clProgetto.E_Struttura_APE_Legge90.FALDA_INCLINATA))
        cmbStruttura_APE_Legge90.Items.Add(clProgetto.Struttura_APE_Legge90_DaEnumAString(clProgetto.E_Struttura_APE_Legge90.DIRETTAMENTE_SOTTO_LA_COPERTURA))
        cmbStruttura_APE_Legge90.Items.Add(clProgetto.Struttura_APE_Legge90_DaEnumAString(clProgetto.E_Struttura_APE_Legge90.INTERNO_IN_ZONA_CLIMATIZZATA))
        cmbStruttura_APE_Legge90.Items.Add(clProgetto.Struttura_APE_Legge90_DaEnumAString(clProgetto.E_Struttura_APE_Legge90.ULTIMO_PIANO_SERRA))
        cmbStruttura_APE_Legge90.Items.Add(clProgetto.Struttura_APE_Legge90_DaEnumAString(clProgetto.E_Struttura_APE_Legge90.INTERNO_IN_ZONA_NON_CLIMATIE))
        cmbStruttura_APE_Legge90.Items.Add(clProgetto.Struttura_APE_Legge90_DaEnumAString(clProgetto.E_Struttura_APE_Legge90.SU_TERRENO))
        cmbStruttura_APE_Legge90.Items.Add(clProgetto.Struttura_APE_Legge90_DaEnumAString(clProgetto.E_Struttura_APE_Legge90.SOPRA_ZONA_NON_VENTILATA__GARAGE_))
        cmbStruttura_APE_Legge90.Items.Add(clProgetto.Struttura_APE_Legge90_DaEnumAString(clProgetto.E_Struttura_APE_Legge90.SU_PILOTIS))
        cmbStruttura_APE_Legge90.Items.Add(clProgetto.Struttura_APE_Legge90_DaEnumAString(clProgetto.E_Struttura_APE_Legge90.CONFINANTE_CON_VANO_NON_CONDIZIONATO))

        cmbStruttura_APE_Legge90.EndUpdate()
        cmbStruttura_APE_Legge90.DropDownWidth = 350


        cmbTipoEdificio.BeginUpdate()
        cmbTipoEdificio.Items.Clear()

        ' Building types are added for the integers 0 through 9, so each of the ten entries sits
        ' at the index equal to the value converted.
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(0))
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(1))
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(2))
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(3))
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(4))
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(5))
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(6))
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(7))
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(8))
        cmbTipoEdificio.Items.Add(clProgetto.TipoEdificio_DaEnumAString(9))

        cmbTipoEdificio.EndUpdate()


        cmbTipoCertificatore.BeginUpdate()
        cmbTipoCertificatore.Items.Clear()

        ' The third entry is chosen by the ESCO member rather than by the integer 2, so index 2 of
        ' the combo corresponds to that member.
        cmbTipoCertificatore.Items.Add(clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(0))
        cmbTipoCertificatore.Items.Add(clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(1))
        cmbTipoCertificatore.Items.Add(clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(CInt(clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Certificatore_ESCO)))
        cmbTipoCertificatore.EndUpdate()


        '----------------------------------------
        cmbMotivazioneRilascio.BeginUpdate()
        cmbMotivazioneRilascio.Items.Clear()

        ' Six release reasons are listed, with D_LGS_311_2006 added after ALTRO, which puts it at
        ' the last index.
        cmbMotivazioneRilascio.Items.Add(clProgetto.MotivazioneRilascio_DaEnumAString(0))
        cmbMotivazioneRilascio.Items.Add(clProgetto.MotivazioneRilascio_DaEnumAString(CInt(clProgetto.E_MOTIVAZIONE_RILASCIO.EFFICIENZA_ENERGETICA_AI_SENSI_DEL_D_LGS_S_M_EE_NELLE_COMPRAVENDITE_E_LOCAZIONI_DI_EDIFICI_O_UNITA_IMMOBILIARI_L_90_)))
        cmbMotivazioneRilascio.Items.Add(clProgetto.MotivazioneRilascio_DaEnumAString(CInt(clProgetto.E_MOTIVAZIONE_RILASCIO.ACCESSO_INCENTIVI_STATALI__CONTO_TERMICO__DECRETO_INTERMINISTERIALE_16_02_2016_E_S_M_EE_)))
        cmbMotivazioneRilascio.Items.Add(clProgetto.MotivazioneRilascio_DaEnumAString(CInt(clProgetto.E_MOTIVAZIONE_RILASCIO.SUPERBONUS_110_Articolo119_DecretoRilancio_mod)))
        cmbMotivazioneRilascio.Items.Add(clProgetto.MotivazioneRilascio_DaEnumAString(clProgetto.E_MOTIVAZIONE_RILASCIO.ALTRO))
        '---
        cmbMotivazioneRilascio.Items.Add(clProgetto.MotivazioneRilascio_DaEnumAString(CInt(clProgetto.E_MOTIVAZIONE_RILASCIO.D_LGS_311_2006)))

        cmbMotivazioneRilascio.EndUpdate()

        ' The hand cursor marks the label as clickable.
        lblNormativa.Cursor = Cursors.Hand

        ' The drop-down is always 200 pixels wider than the closed box, whatever width the
        ' designer set.
        cmbDecreto.DropDownWidth = cmbDecreto.Width + 200


        ' The list of XML names used for the limits is loaded once here from LimitiENormative,
        ' with argument 1.
        pListaNomiXML_LimitiNormative = LimitiENormative.NOMI_XML_SoloLimitiNormative(1)


        ' The thousandths checkbox is enabled from the AbilitazioneCache Contabilizzazione check,
        ' read once here; a later change in that cache only shows after another init_Form call.
        chkMillesimi.Enabled = AbilitazioneCache.Cache.AbilitatoContabilizzazione(True)


    End Sub

    Private Sub Mostra_layout_Intervento(intervento As clProgetto.E_INTERVENTI_LEGGE90)
        On Error Resume Next
        ' Table layout is suspended while visibility and text change, and resumed before the
        ' ticked states are adjusted, so the table resizes once.
        tblIntervento.SuspendLayout()
        ' ChkristrRilevante starts hidden and only the branches below show it. The other two get
        ' visibility from the intervention alone: CoinvolgeImpianto for D or E, SoloGeneratore for
        ' D only.
        ChkristrRilevante.Visible = False
        ChkCoinvolgeImpianto.Visible = (intervento = clProgetto.E_INTERVENTI_LEGGE90.D_SOSTITUZIONE_SOLO_GENERATORE OrElse intervento = clProgetto.E_INTERVENTI_LEGGE90.E_SOSTITUZIONE_ALTRO_NON_GENERATORE)
        ChkSoloGeneratore.Visible = (intervento = clProgetto.E_INTERVENTI_LEGGE90.D_SOSTITUZIONE_SOLO_GENERATORE)

        ' Without a project, C and D fall through to the Select Case, which has no case for them,
        ' so ChkristrRilevante stays hidden.
        If Not ClGlobal.prog Is Nothing AndAlso (intervento = clProgetto.E_INTERVENTI_LEGGE90.C_RISTRUTTURAZ_RILEVANTE Or intervento = clProgetto.E_INTERVENTI_LEGGE90.D_SOSTITUZIONE_SOLO_GENERATORE) Then
            ChkristrRilevante.Text = My.Resources.Ristrutturazione_rilevante_D_L
            ChkristrRilevante.Visible = True
            PictureBoxristrRilevante.SetMsgTip(Programma.File_Tooltip, "000002_ChkristrRilevante", Programma.Folder_ImmaginiHelp)
        Else
            ' Intervento diverso da 3 e 4: 
            Select Case intervento
                ' These four types get the same label and help tip as C and D. Any type not listed
                ' in the Select keeps the checkbox hidden.
                Case clProgetto.E_INTERVENTI_LEGGE90.A_ZERO,
                clProgetto.E_INTERVENTI_LEGGE90.B_QUATTRO,
                clProgetto.E_INTERVENTI_LEGGE90.F_NUOVA_COSTRUZIONE,
                clProgetto.E_INTERVENTI_LEGGE90.ZERO_DEMO_RICOSTR_ANCHE_IN_MANUT__STRAORD

                    ChkristrRilevante.Text = My.Resources.Ristrutturazione_rilevante_D_L
                    ChkristrRilevante.Visible = True
                    PictureBoxristrRilevante.SetMsgTip(Programma.File_Tooltip, "000002_ChkristrRilevante", Programma.Folder_ImmaginiHelp)


                ' For E the checkbox is relabelled with the Comprende_la_sostituzione_del_
                ' resource and switches to its own help tip. It is hidden when the project is for
                ' tax bonuses only.
                Case clProgetto.E_INTERVENTI_LEGGE90.E_SOSTITUZIONE_ALTRO_NON_GENERATORE
                    If Not ClGlobal.prog Is Nothing Then
                        ChkristrRilevante.Text = My.Resources.Comprende_la_sostituzione_del_
                        ChkristrRilevante.Visible = Not ClGlobal.prog.SoloBonusFiscali
                        PictureBoxristrRilevante.SetMsgTip(Programma.File_Tooltip, "000016_PictureBoxComprendeGeneratore", Programma.Folder_ImmaginiHelp)
                    End If


                ' This type gets a literal label but no SetMsgTip call, so the help icon keeps
                ' whatever tip an earlier call set.
                Case clProgetto.E_INTERVENTI_LEGGE90.ZERO_DEMO_RICOSTRUZIONE
                    If Not ClGlobal.prog Is Nothing Then
                        ChkristrRilevante.Text = "Demolizione e ricostruzione anche in manutenzione straordinaria"
                        ChkristrRilevante.Visible = True
                    End If


            End Select
        End If
        ' With SuperBonus ticked on a certification-only project, all three checkboxes are hidden,
        ' whatever the branch above decided.
        If Me.chkSuperBonus.Checked AndAlso ClGlobal.prog.SoloCERTIFICAZIONE Then
            Me.ChkristrRilevante.Visible = False
            Me.ChkCoinvolgeImpianto.Visible = False
            Me.ChkSoloGeneratore.Visible = False
        End If
        ' Each help icon follows its checkbox. The renovation icon is also hidden when the
        ' intervention value is 0, even if its checkbox is visible.
        PictureBoxCoinvolgeImpianto.Visible = ChkCoinvolgeImpianto.Visible
        PictureBoxristrRilevante.Visible = ChkristrRilevante.Visible AndAlso intervento <> (0)

        tblIntervento.ResumeLayout()
        ' Conflicting ticks are resolved last. For intervention value 5, a ticked
        ' CoinvolgeImpianto unticks ChkristrRilevante; for any other value it unticks
        ' ChkSoloGeneratore instead. This also applies to checkboxes just hidden.
        If intervento = 5 Then
            If ChkCoinvolgeImpianto.Checked Then
                ChkristrRilevante.Checked = False
            End If
        Else
            If ChkCoinvolgeImpianto.Checked Then
                ChkSoloGeneratore.Checked = False
            End If
        End If
    End Sub

End Class
