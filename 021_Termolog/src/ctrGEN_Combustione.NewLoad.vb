' Builds and loads the editing panel for a fossil-fuel combustion generator. The constructor runs
' once: it registers the input panels with a change listener, sets up the expandable panels, help
' tooltips and numeric boxes, and groups dependent boxes under lock controls. New_Load is then
' called with a generator instance. It points the shared fields (Edificio, progettoCorrente,
' istanzaGeneratore, centrale) at that instance, works out the direct and Prospetto 31 flags,
' refills the combos and calls SettaForm. The listener is suspended at the start of both routines
' and reactivated at the end, and the modified flag is cleared only after reactivation.
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile.E_CENED2_TIPOGENERATORE
Imports TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile.E_MODALITA_BRUCIATORE
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.FunzioniColleziona
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti
Imports RensaTra.HelperUserControl.HelperTextBox
Imports System.Math
Imports RensaTra.FileSystem
Imports TERMOLOG.Solare.CurveTermiche.Grafica
Imports RensaTra


Partial Public Class ctrGEN_Combustione
    Inherits UserControl

    ''' <summary>
    ''' Refreshed from ClGlobal.folderTemp on every New_Load call, so it keeps the empty default
    ''' only until the first load.
    ''' </summary>
    Public FolderTemp As String = ""
    Dim combustibiliCaricati As TERMOLOG.Archivi.clCollezioneCombustibili.E_QUALI_COMBUSTIBILI = 0
    ''' <summary>
    ''' Recomputed from False on each load. It becomes True only for a service-W generator when ACS
    ''' is not centralised and the owning central has bool31 set. When True, the flame-operation
    ''' combo is hidden.
    ''' </summary>
    Private Prospetto31_ACS As Boolean = False
    ''' <summary>
    ''' Reset to False on each load, then copied from IsDiretto of the heating system linked to the
    ''' generator's central. It stays False when either the central or that system cannot be found.
    ''' </summary>
    Private diretto As Boolean = False
    Private ignoraEventoChangedCombo As Boolean = False

    ''' <summary>
    ''' All setup beyond InitializeComponent sits inside the DesignMode test, so none of it runs
    ''' while the control is hosted by the designer.
    ''' </summary>
    Public Sub New()

        InitializeComponent() 'Chiamata richiesta da Progettazione.

        If Not Me.DesignMode Then

            ' Twelve input panels are registered here. ExpandablePanelCircuiti is styled below but
            ' is not among them.
            dataListener = New DataChangeListener()
            dataListener.RegistraControllo(ExpandablePanelArchivio)
            dataListener.RegistraControllo(ExpandablePanelCaratteristicheGenerali)
            dataListener.RegistraControllo(ExpandablePanelPotenzaNominale)
            dataListener.RegistraControllo(ExpandablePanelPotenzaIntermedia)
            dataListener.RegistraControllo(ExpandablePanelPotenzaCaricoNullo)
            dataListener.RegistraControllo(ExpandablePanelB2)
            dataListener.RegistraControllo(ExpandablePanelProspetto31)
            dataListener.RegistraControllo(ExpandablePanelPotenzeAusiliari)
            dataListener.RegistraControllo(ExpandablePanelRendimentiCondensazione)
            dataListener.RegistraControllo(ExpandablePanelPerdite)
            dataListener.RegistraControllo(ExpandablePanelDettagliTecnici)
            dataListener.RegistraControllo(ExpandablePanelInstallazione)
            ' From here until AttivaListener at the end of the block, FlipModificato returns
            ' without effect. This is because it exits whenever IsSospeso is true.
            dataListener.SospendiListener()

            Me.BackColor = Color.White

            btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Image = My.Resources.accumulo_16
            btnCircuitoGeneratoreUTA.Image = My.Resources.uta_16


            ' The taller title height makes room for the resource-based caption of the archive
            ' panel.
            ExpandablePanelArchivio.TitleText = My.Resources._font_size_11_Temperature_di_p
            ExpandablePanelArchivio.TitleHeight = 40

            ' Every panel, including the circuits panel, gets the same three flag values, so they
            ' all share one look and behaviour.
            RibbonControl.initExpandable(ExpandablePanelCircuiti, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelArchivio, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelCaratteristicheGenerali, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelPotenzaNominale, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelPotenzaIntermedia, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelPotenzaCaricoNullo, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelB2, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelProspetto31, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelPotenzeAusiliari, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelRendimentiCondensazione, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelPerdite, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelDettagliTecnici, True, False, True)
            RibbonControl.initExpandable(ExpandablePanelInstallazione, True, False, True)

            ' Each tooltip takes its text from a keyed entry in File_Tooltip, with images from
            ' Folder_ImmaginiHelp.
            tipArchivioGeneratori.SetMsgTip(File_Tooltip, "000082_Generatori_Importaarchivio", Folder_ImmaginiHelp)
            tipCombustibile.SetMsgTip(File_Tooltip, "000081_Generatori_Combustibili", Folder_ImmaginiHelp)
            tipMetodoDiCalcolo.SetMsgTip(File_Tooltip, "000080_Generatori_MetododicalcoloCaldaia", Folder_ImmaginiHelp)
            tip31.SetMsgTip(File_Tooltip, "000083_Generatori_ScaldaAcqua", Folder_ImmaginiHelp)

            'Variabili di temperatura
            InitNumericTextbox(txtTMandataProgetto.TextBox, 100, 1, 0)
            ' Each call passes a box and three numbers. Across this block the second number
            ' follows precision: 1 for temperatures, 3 for efficiencies, 0 for the construction
            ' year, and Formattazione.DecimaliW for the power-in-W boxes.
            InitNumericTextbox(txtTRitornoProgetto.TextBox, 100, 1, 0)
            InitNumericTextbox(txtTeta_w_gn_w.TextBox, 100, 1, 0)


            ' The year box uses 3000 with 0 decimals.
            InitNumericTextbox(txtCENED2_AnnoCostruzione, 3000, 0, 0)

            'Caratteristiche generali
            InitNumericTextbox(txtFi_gn_Pn_Semp.TextBox, 100000, 2, 0)
            ' Where a field is wrapped in a composite control, its inner TextBox is passed;
            ' otherwise the control itself is passed.
            InitNumericTextbox(txtFi_gn_Pn_SempMIN.TextBox, 100000, 2, 0)
            InitNumericTextbox(txtFi_gn_Pn_SempW.TextBox, 100000, 2, 0)
            InitNumericTextbox(txtFi_gn_Pn_SempMINW.TextBox, 100000, 2, 0)
            InitNumericTextbox(txtWgn_Po_Semp, 1000000, Formattazione.DecimaliW, 0)
            InitNumericTextbox(txtWaux_Pn_Semp, 1000000, Formattazione.DecimaliW, 0)
            ' Efficiency boxes share the pattern 2 and 3, as do the nominal, intermediate,
            ' seasonal and Prospetto 31 efficiencies further down.
            InitNumericTextbox(txtEta30_Semp, 2, 3, 0)
            InitNumericTextbox(txtEta100_Semp, 2, 3, 0)

            'Potenza nominale
            InitNumericTextbox(txtFi_gn_Pn.TextBox, 100000, 2, 0)
            InitNumericTextbox(txtFi_gn_PnW.TextBox, 100000, 2, 0)
            InitNumericTextbox(txtEta_gn_Pn, 2, 3, 0)
            InitNumericTextbox(txtTeta_gn_test_Pn, 100, 1, 0)
            InitNumericTextbox(txtf_cor_Pn, 1, 4, 0)
            InitNumericTextbox(txtW_aux_Pn, 1000000, Formattazione.DecimaliW, 0)

            'Potenza intermedia
            InitNumericTextbox(txtFi_gn_Pint, 100000, 2, 0)
            InitNumericTextbox(txtFi_gn_PintW, 100000, 2, 0)
            InitNumericTextbox(txtEta_gn_Pint, 2, 3, 0)
            InitNumericTextbox(txtTeta_gn_test_Pint, 100, 1, 0)
            InitNumericTextbox(txtf_cor_Pint, 1, 4, 0)
            InitNumericTextbox(txtW_aux_Pint, 1000000, Formattazione.DecimaliW, 0)

            'Potenza carico nullo
            InitNumericTextbox(txtFi_gn_l_Po, 100000, 2, 0)
            InitNumericTextbox(txtTeta_a_gn, 100, 1, 0)
            InitNumericTextbox(txtb_gn, 1, 1, 0)
            InitNumericTextbox(txtW_aux_Po, 1000000, Formattazione.DecimaliW, 0)

            'B2 rendimenti condensazione
            InitNumericTextbox(txtKgn, 1, 2, 0)
            InitNumericTextbox(txtP_gn_env, 1, 2, 0)

            'B3 ausiliari
            InitNumericTextbox(txtB3_ficn.TextBox, 100000, 2, 0)
            InitNumericTextbox(txtB3_ficnmin, 100000, 2, 0)
            InitNumericTextbox(txtB3_firef, 100000, 2, 0)
            InitNumericTextbox(txtB3_ficnW.TextBox, 100000, 2, 0)
            InitNumericTextbox(txtB3_ficnminW, 100000, 2, 0)
            InitNumericTextbox(txtB3_firefW, 100000, 2, 0)
            InitNumericTextbox(txtB3_wbr, 1000000, Formattazione.DecimaliW, 0)
            InitNumericTextbox(txtB3_wbrmin, 1000000, Formattazione.DecimaliW, 0)
            InitNumericTextbox(txtB3_kbr, 1, 2, 0)
            InitNumericTextbox(txtB3_waf, 1000000, Formattazione.DecimaliW, 0)
            InitNumericTextbox(txtB3_kaf, 1, 2, 0)
            InitNumericTextbox(txtB3_Eta30.TextBox, 2, 3, 0)
            InitNumericTextbox(txtB3_Eta100.TextBox, 2, 3, 0)

            'B3 perdite
            InitNumericTextbox(txtB3_deltatwfl, 100, 1, 0)
            InitNumericTextbox(txtB3_o2fldry, 100, 2, 0)
            InitNumericTextbox(txtB3_deltatwflmin, 100, 1, 0)
            InitNumericTextbox(txtB3_o2fldrymin, 100, 2, 0)
            InitNumericTextbox(txtB3_HumAir, 100, 2, 0)
            InitNumericTextbox(txtB3_HUMfl, 100, 2, 0)
            InitNumericTextbox(txtB3_pchon, 100, 2, 0)
            InitNumericTextbox(txtB3_PchonMin, 100, 2, 0)
            InitNumericTextbox(txtB3_Pchoff, 100, 2, 0)
            InitNumericTextbox(txtB3_pgnenv, 100, 2, 0)
            InitNumericTextbox(txtB3_tetagnwtest, 100, 1, 0)
            ' This is the only box in the constructor whose last argument is not 0: the test
            ' ambient temperature gets -10.
            InitNumericTextbox(txtB3_tetaagntest, 100, 1, -10)

            'Prospetto 31 ACS
            InitNumericTextbox(txtPn_ACS_31, 100000, 2, 0)
            InitNumericTextbox(txtRendimentoSistemaGenerazioneACS_31, 2, 3, 0)
            InitNumericTextbox(txtWgn_PoACS_31, 1000000, Formattazione.DecimaliW, 0)
            InitNumericTextbox(txtWaux_PnACS_31, 1000000, Formattazione.DecimaliW, 0)

            'Rendimenti stagionali
            InitNumericTextbox(txtEtaS_Semp, 2, 3, 0)
            InitNumericTextbox(txtB2_EtaS, 2, 3, 0)
            InitNumericTextbox(txtB3_EtaS, 2, 3, 0)

            'Controlli lockabili
            lockPn_Semp.AggiungiControlli(New List(Of Control) From {txtFi_gn_Pn_SempMIN.TextBox, txtFi_gn_Pn_SempW.TextBox, txtFi_gn_Pn_SempMINW.TextBox,
                                                          txtWgn_Po_Semp, txtWaux_Pn_Semp})
            lockPn.AggiungiControlli(New List(Of Control) From {txtFi_gn_PnW.TextBox, txtEta_gn_Pn, txtW_aux_Pn, txtFi_gn_Pint, txtFi_gn_PintW, txtEta_gn_Pint, txtW_aux_Pint,
                                                         txtFi_gn_l_Po, txtW_aux_Po})
            lockB3_ficn.AggiungiControlli(New List(Of Control) From {txtB3_ficnmin, txtB3_firef, txtB3_ficnW.TextBox, txtB3_ficnminW, txtB3_firefW,
                                                              txtB3_wbr, txtB3_wbrmin, txtB3_waf})
            ' The B3 efficiency group covers just the two flue-gas temperature-difference boxes.
            lockB3_Eta.AggiungiControlli(New List(Of Control) From {txtB3_deltatwfl, txtB3_deltatwflmin})


            ' Reactivated only after every box and lock group is configured, so the setup above
            ' happens while the listener is suspended.
            dataListener.AttivaListener()

        End If
    End Sub

    ''' <summary>
    ''' Sets pModificato, but only when the listener is active; during suspension the call is
    ''' ignored entirely. Passing False also resets the listener, so edits are counted from the
    ''' current values onward.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        If dataListener.IsSospeso Then Exit Sub
        pModificato = Valore
        If Not Valore Then dataListener.ResetListener()
    End Sub

    ''' <summary>
    ''' Rebuilds the fixed option lists of the generator combos from localized resources. It is
    ''' called on every load, after the visibility of the flame combo has been decided.
    ''' </summary>
    Private Sub RiempiCombo()

        ' With this in place, a failure on any line is skipped and the remaining combos are still
        ' filled.
        On Error Resume Next
        ' Each combo is cleared before filling, so repeated loads do not duplicate entries.
        ' Clearing also drops any selection.
        cmbCENED2_FunzionamentoFiamma.Items.Clear()
        cmbCENED2_FunzionamentoFiamma.Items.Add(My.Resources.Monostadio)
        cmbCENED2_FunzionamentoFiamma.Items.Add(My.Resources.Multistadio)
        cmbCENED2_FunzionamentoFiamma.Items.Add(My.Resources.Modulante)

        cmbB2AtmoAriaSoff.Items.Clear()
        cmbB2AtmoAriaSoff.Items.AddRange({My.Resources.Atmosferico, My.Resources.Ad_aria_soffiata})
        ' Only this combo gets a default here: index 0, the first of its two entries. The other
        ' combos are left with no selection after filling.
        cmbB2AtmoAriaSoff.SelectedIndex = 0

        cmbF2.Items.Clear()
        cmbF2.Items.Add(My.Resources.Generatore_installato_all_este0)
        cmbF2.Items.Add(My.Resources.Generatore_installato_all_inte0)

        cmbF3_F6.Items.Clear()
        cmbF3_F6.Items.Add(My.Resources.Superiore_a_10_metri)
        cmbF3_F6.Items.Add(My.Resources.Inferiore_a_10_metri)

        cmbF4.Items.Clear()
        cmbF4.Items.Add(My.Resources.Temperatura_media_della_caldai1)
        cmbF4.Items.Add(My.Resources.Temperatura_media_della_caldai2)

        cmbF7.Items.Clear()
        cmbF7.Items.Add(My.Resources.Minore_o_uguale_a_40)
        cmbF7.Items.Add(My.Resources.Compresa_tra_40_e_50)
        cmbF7.Items.Add(My.Resources.Compresa_tra_50_e_60)
        cmbF7.Items.Add(My.Resources.Maggiore_di_60)

        cmbSaltoTermicoF7.Items.Clear()
        cmbSaltoTermicoF7.Items.Add(My.Resources.Minore_di_12)
        cmbSaltoTermicoF7.Items.Add(My.Resources.Compresa_tra_12_e_24)
        cmbSaltoTermicoF7.Items.Add(My.Resources.Maggiore_di_24)

        cmbUbicazioneGeneratore.Items.Clear()
        cmbUbicazioneGeneratore.Items.Add(My.Resources.All_aperto)
        cmbUbicazioneGeneratore.Items.Add(My.Resources.In_centrale_termica)
        cmbUbicazioneGeneratore.Items.Add(My.Resources.Entro_lo_spazio_riscaldato)

        cmbB3_B18.Items.Clear()
        cmbB3_B18.Items.Add(My.Resources.Generatore_con_bruciatore_atmo)
        cmbB3_B18.Items.Add(My.Resources.Generatore_con_bruciatore_ad_a)

        cmbB3_Wbr_min.Items.Clear()
        cmbB3_Wbr_min.Items.Add(My.Resources.Ventilatore_aria_comburente_e_)
        cmbB3_Wbr_min.Items.Add(My.Resources.Ventilatore_aria_comburente_e_0)
        cmbB3_Wbr_min.Items.Add(My.Resources.Ventilatore_aria_comburente_e_1)
        cmbB3_Wbr_min.Items.Add(My.Resources.Ventilatore_aria_comburente_e_2)
        ' The fifth entry, with no fan, sits after the four fan variants.
        cmbB3_Wbr_min.Items.Add(My.Resources.Nessun_ventilatore)

        cmbB3_O2_Pm.Items.Clear()
        cmbB3_O2_Pm.Items.Add(My.Resources.Modulazione_di_aria_e_di_gas)
        cmbB3_O2_Pm.Items.Add(My.Resources.Modulazione_solo_di_gas)

        cmbB3_B12.Items.Clear()
        cmbB3_B12.Items.Add(My.Resources.Generatore_atmosferico_tipo_B)
        cmbB3_B12.Items.Add(My.Resources.Generatore_di_tipo_C11_tiraggi)
        cmbB3_B12.Items.Add(My.Resources.Caldaia_a_gas_con_bruciatore_a)
        cmbB3_B12.Items.Add(My.Resources.Caldaia_a_gasolio_biodiesel_co)

        cmbB3_B13.Items.Clear()
        cmbB3_B13.Items.Add(My.Resources.Generatore_a_parete_generatori)
        cmbB3_B13.Items.Add(My.Resources.Generatore_di_acciaio)
        cmbB3_B13.Items.Add(My.Resources.Generatore_in_ghisa)

        cmbB3_B14.Items.Clear()
        cmbB3_B14.Items.Add(My.Resources.Generatore_alto_rendimento_ben)
        cmbB3_B14.Items.Add(My.Resources.Generatore_ben_isolato_e_mante)
        cmbB3_B14.Items.Add(My.Resources.Generatore_vecchio_isolamento_)
        cmbB3_B14.Items.Add(My.Resources.Generatore_vecchio_isolamento_0)
        cmbB3_B14.Items.Add(My.Resources.Generatore_non_isolato)

        cmbB3_B15.Items.Clear()
        cmbB3_B15.Items.Add(My.Resources.Generatore_installato_entro_lo)
        cmbB3_B15.Items.Add(My.Resources.Generatore_di_tipo_B_installat)
        cmbB3_B15.Items.Add(My.Resources.Generatore_in_centrale_termica)
        cmbB3_B15.Items.Add(My.Resources.Generatore_all_esterno)

        cmbB3_B16.Items.Clear()
        cmbB3_B16.Items.Add(My.Resources.Circolazione_permanente_di_acq)
        cmbB3_B16.Items.Add(My.Resources.Interruzione_della_circolazion)
        cmbB3_B16.Items.Add(My.Resources.Interruzione_della_circolazion0)
        cmbB3_B16.Items.Add(My.Resources.Interruzione_della_circolazion1)

        cmbB3_B17.Items.Clear()
        cmbB3_B17.Items.Add(My.Resources.Generatori_con_bruciatori_ad_a)
        cmbB3_B17.Items.Add(My.Resources.Generatori_con_scarico_a_paret)
        cmbB3_B17.Items.Add(My.Resources.Generatori_con_bruciatori_ad_a0)
        cmbB3_B17.Items.Add(My.Resources.Generatori_con_bruciatori_ad_a1)
        cmbB3_B17.Items.Add(My.Resources.Generatori_con_bruciatori_atmo)
        cmbB3_B17.Items.Add(My.Resources.Generatori_con_bruciatori_atmo0)

    End Sub

    ''' <summary>
    ''' Binds the panel to one generator and repopulates it. It suspends the listener, refreshes the
    ''' shared references, sets the lock groups, rebuilds the calculation-method list, resolves the
    ''' owning central, and sets the Prospetto 31 state. It then fills the combos, calls SettaForm,
    ''' reactivates the listener, clears the modified flag and calls SistemaPannelli.
    ''' </summary>
    Sub New_Load(ByVal _istanzaGeneratore As TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile)

        ' Any runtime error is skipped. For example, if the central lookup further down returns
        ' Nothing, the failing statement is passed over and loading continues with whatever values
        ' were already set.
        On Error Resume Next

        ' Suspended so the programmatic filling below goes through FlipModificato with no effect
        ' until the listener is reactivated.
        dataListener.SospendiListener()

        Edificio = ClGlobal.edificio
        FolderTemp = ClGlobal.folderTemp

        Me.progettoCorrente = ClGlobal.prog
        Me.istanzaGeneratore = _istanzaGeneratore

        ' Three lock groups follow the generator's own Locked flag on each load.
        lockPn_Semp.Locked = Me.istanzaGeneratore.Locked
        lockPn.Locked = Me.istanzaGeneratore.Locked
        lockB3_ficn.Locked = Me.istanzaGeneratore.Locked

        ' The three calculation methods are re-added on every load inside BeginUpdate/EndUpdate,
        ' so the list is redrawn once rather than after each Add.
        cmbMetodoDiCalcolo.BeginUpdate()
        cmbMetodoDiCalcolo.Items.Clear()

        cmbMetodoDiCalcolo.Items.Add(My.Resources.Rendimenti_di_generazione_prec)
        cmbMetodoDiCalcolo.Items.Add(My.Resources.Analitico_appendice_B2_Generat)
        cmbMetodoDiCalcolo.Items.Add(My.Resources.Analitico_appendice_B3_Procedu)
        cmbMetodoDiCalcolo.EndUpdate()

        diretto = False

        ' The central is searched among the active centrals obtained with "STATODIFATTO" for all
        ' three string arguments, matching the generator's GUID_appartenenza.
        Dim centrale = Edificio.Get_CentraliTermiche_Attive(progettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(istanzaGeneratore.GUID_appartenenza)

        ' When no central matches, Me.centrale keeps whatever it held from a previous load and
        ' diretto stays False.
        If Not centrale Is Nothing Then
            ' Find is called a second time on the next line rather than reusing the result; both
            ' calls use the same GUID.
            If Not Edificio.SistemiImpiantistici_H.Find(centrale.GUID_SI_H) Is Nothing Then
                diretto = Edificio.SistemiImpiantistici_H.Find(centrale.GUID_SI_H).IsDiretto
            End If
            Me.centrale = centrale
        End If


        ' Checkbox and tooltip start hidden on each load. Only a service-W generator can show
        ' them, and only when ACS is not centralised.
        Me.Prospetto31_ACS = False
        chk31.Visible = False
        tip31.Visible = False

        If Me.istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
            chk31.Visible = Not Edificio.CENTRALIZZATO_ACS
            tip31.Visible = Not Edificio.CENTRALIZZATO_ACS

            ' Example: service W, CENTRALIZZATO_ACS False, owning central found with bool31 True
            ' gives Prospetto31_ACS = True. If any of these conditions fails, the flag stays
            ' False.
            If Not Edificio.CENTRALIZZATO_ACS AndAlso Edificio.CentraliTermiche.Find(Me.istanzaGeneratore.GUID_appartenenza) IsNot Nothing AndAlso Edificio.CentraliTermiche.Find(Me.istanzaGeneratore.GUID_appartenenza).bool31 Then
                Me.Prospetto31_ACS = True
            End If
        End If

        ' Decided before RiempiCombo and SettaForm run, from the flag just computed.
        cmbCENED2_FunzionamentoFiamma.Visible = Not Me.Prospetto31_ACS

        ' Runs before SettaForm, so every combo already holds its entries when SettaForm is
        ' called.
        RiempiCombo()

        ' The title combines the generator's category text for this building and project. The
        ' leading spaces precede it, and the icon is set on the next line.
        lblTITOLO.Text = "        " & Me.istanzaGeneratore.Appartenenza_Categoria_Produzione(Edificio, progettoCorrente)
        lblTITOLO.Image = My.Resources.generatori_16
        lblTITOLO.Height = 30

        SettaForm()

        Label114.Text = My.Resources.Circuito_accumulo
        ToolTip1.SetToolTip(btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo, My.Resources.Modifica_il_circuito_di_accumu)

        ' The UTA button and its label follow the central's boolUTA. If no central matches, the
        ' error is skipped and both keep their previous visibility.
        btnCircuitoGeneratoreUTA.Visible = Edificio.CentraliTermiche.Find(Me.istanzaGeneratore.GUID_appartenenza).boolUTA
        Label116.Visible = Edificio.CentraliTermiche.Find(Me.istanzaGeneratore.GUID_appartenenza).boolUTA

        ' Reactivated only after SettaForm and all visibility changes, so those changes went
        ' through while the listener was suspended.
        dataListener.AttivaListener()

        ' Called after reactivation, because FlipModificato does nothing while IsSospeso is true.
        ' The False argument also resets the listener, so the freshly loaded values count as
        ' unmodified.
        FlipModificato(False)

        ' Runs last, once the form values, visibility settings and listener state are all in
        ' place.
        SistemaPannelli()

    End Sub

End Class
