' Builds the diagnosis form's ribbon menus, keeps the per-service "no system" flags and toggle
' buttons in step with the project, and creates, loads and saves the diagnosis as an XML file in
' the temp folder named after the certification GUID. Diagnosi_Nuova or Diagnosi_Carica fills
' pDiagnosi and pGUID_CERTIFICAZIONE, Diagnosi_Salva writes them back, and Mostra hands that
' shared state (plus pEdificio, pFolderTemp and cmbEI) to the child controls, so pDiagnosi must be
' set before Mostra runs. Print, inventory and signature panels are created lazily, once each, and
' the bill control reports changes back to refresh the selected tree node. Most methods use On
' Error Resume Next, so a failing step is skipped and the rest still runs.
Imports System.Windows
Partial Public Class frmDiagnosi

    Inherits DevComponents.DotNetBar.RibbonForm
    ''' <summary>
    ''' Rebuilds the print submenu with one entry per unit, tagged "UI_" plus the unit GUID, and,
    ''' when there are two or more units, a whole-building entry with an empty tag. Every entry uses
    ''' the same click handler, so the Tag is the only thing that tells them apart. For example,
    ''' units A and B give three entries tagged "UI_A", "UI_B" and "". A single unit gives one entry
    ''' and no whole-building entry.
    ''' </summary>
    Public Sub creaButtonCompensiUI(ByVal buttonStampa As DevComponents.DotNetBar.ButtonItem)
        ' Clearing first means calling this again replaces the entries instead of adding a second
        ' set.
        buttonStampa.SubItems.Clear()

        Dim btnST As DevComponents.DotNetBar.ButtonItem

        For Each UI As Archivi.Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari


            btnST = New DevComponents.DotNetBar.ButtonItem
            btnST.Text = UI.Nome
            btnST.Image = My.Resources.compensi_24
            btnST.Tag = "UI_" & UI.GUID

            buttonStampa.SubItems.Add(btnST)
            AddHandler btnST.Click, AddressOf btnStampa_Compensi_Click


        Next

        ' With exactly one unit, a whole-building entry would print the same thing as that unit's
        ' entry, so it is added only for two or more.
        If pEdificio.UnitàImmobiliari.Count > 1 Then
            btnST = New DevComponents.DotNetBar.ButtonItem
            btnST.Text = "Intero edificio"
            btnST.Image = My.Resources.compensi_24
            btnST.Tag = ""
            buttonStampa.SubItems.Add(btnST)
            AddHandler btnST.Click, AddressOf btnStampa_Compensi_Click
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the scenario calculation menu. Every item goes to one handler, which receives the
    ''' item's Tag: SCENARIO, OGNI, TUTTI, VAN, VAN_TUTTI or QUADRO. When pDemo is True, the two
    ''' economic-evaluation items are left out, leaving four items instead of six.
    ''' </summary>
    Private Sub Init_CalcolaConfronta()
        On Error Resume Next
        btnConfronta_Calcola.SubItems.Clear()
        btnConfronta_Calcola.AutoExpandOnClick = True

        btnConfronta_Calcola.Tooltip = "Calcolo degli scenari"

        Dim btn As New DevComponents.DotNetBar.ButtonItem
        btn.ForeColor = Drawing.Color.Black
        btn.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        btn.Text = My.Resources.Scenario_selezionato_br_font_c
        btn.Image = Archivi.My.Resources.scenario_selezionato_24
        btn.Tag = "SCENARIO"
        ' Each button here is new, so RemoveHandler does nothing. Pairing it with AddHandler still
        ' guarantees exactly one subscription per button.
        RemoveHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
        AddHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
        btnConfronta_Calcola.SubItems.Add(btn)

        btn = New DevComponents.DotNetBar.ButtonItem
        btn.ForeColor = Drawing.Color.Black
        btn.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        btn.Text = My.Resources.Tutti_gli_scenari_br_font_colo
        btn.Image = Archivi.My.Resources.scenario_tutti_24
        btn.Tag = "OGNI"
        RemoveHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
        AddHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
        btnConfronta_Calcola.SubItems.Add(btn)

        btn = New DevComponents.DotNetBar.ButtonItem
        btn.ForeColor = Drawing.Color.Black
        btn.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        btn.Text = My.Resources.Lo_scenario_collettivo_br_font
        btn.Image = Archivi.My.Resources.scenario_collettivo_24
        btn.Tag = "TUTTI"
        RemoveHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
        AddHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
        btnConfronta_Calcola.SubItems.Add(btn)


        If pDemo = False Then
            btn = New DevComponents.DotNetBar.ButtonItem
            btn.ForeColor = Drawing.Color.Black
            btn.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            btn.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
            btn.Text = My.Resources.Valutazione_economica_UNI15459
            btn.Image = Archivi.My.Resources.valutazione_economica_24
            btn.Tag = "VAN"
            ' BeginGroup draws a separator above the economic-evaluation items. The summary item
            ' below starts its own group in the same way.
            btn.BeginGroup = True
            RemoveHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
            AddHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
            btnConfronta_Calcola.SubItems.Add(btn)

            btn = New DevComponents.DotNetBar.ButtonItem
            btn.ForeColor = Drawing.Color.Black
            btn.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            btn.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
            btn.Text = "VAN (UNI 15459) Tutti gli scenari" & _
                     "<br/>" & "<font color='Gray'>Calcola la valutazione economica per ogni scenario</font>"
            btn.Image = Archivi.My.Resources.van_24
            btn.Tag = "VAN_TUTTI"
            RemoveHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
            AddHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
            btnConfronta_Calcola.SubItems.Add(btn)
        End If
        btn = New DevComponents.DotNetBar.ButtonItem
        btn.ForeColor = Drawing.Color.Black
        btn.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        btn.Text = "Calcola quadro di sintesi degli scenari" & _
                    "<br/>" & "<font color='Gray'>Calcola e visualizza un confronto fra gli interventi di miglioramento</font>"
        btn.Image = Archivi.My.Resources.calcola_24
        btn.Tag = "QUADRO"
        btn.BeginGroup = True
        RemoveHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
        AddHandler btn.Click, AddressOf Cliccato_ButtonMenu_Confronta_Calcola_Legge90
        btnConfronta_Calcola.SubItems.Add(btn)

    End Sub

    ''' <summary>
    ''' For each of the six services (H, W, C, V, L, T), disables the "no system" button when the
    ''' project marks the building as having no such system, copies that flag into Diagnosi, then
    ''' redraws the button. Does nothing when no project is loaded.
    ''' </summary>
    Private Sub InitImpianto()
        On Error Resume Next

        If ProgettoCorrente Is Nothing Then Exit Sub
        btnRelazione_RISC_NOimpianto.Enabled = Not ProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
        ' The flag is only ever set to True here. A True value already stored in Diagnosi stays
        ' True even when the project flag is False.
        If ProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 = True Then
            Diagnosi.EdificioNonDotatoDiImpianto_RISC_2013 = True
        End If
        ConfiguraPulsantePassaggio_SI_NO_Impianto(clDati.E_SINGOLO_SERVIZIO.H)

        btnRelazione_ACS_NOimpianto.Enabled = Not ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013
        If ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = True Then
            Diagnosi.EdificioNonDotatoDiImpianto_ACS_2013 = True
        End If
        ConfiguraPulsantePassaggio_SI_NO_Impianto(clDati.E_SINGOLO_SERVIZIO.W)

        btnRelazione_RAFF_NOimpianto.Enabled = Not ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
        If ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = True Then
            Diagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 = True
        End If
        ConfiguraPulsantePassaggio_SI_NO_Impianto(clDati.E_SINGOLO_SERVIZIO.C)

        btnRelazione_VENT_NOimpianto.Enabled = Not ProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
        If ProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = True Then
            Diagnosi.EdificioNonDotatoDiImpianto_VENT_2013 = True
        End If
        ConfiguraPulsantePassaggio_SI_NO_Impianto(clDati.E_SINGOLO_SERVIZIO.V)

        btnRelazione_ILL_NOimpianto.Enabled = Not ProgettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
        If ProgettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = True Then
            Diagnosi.EdificioNonDotatoDiImpianto_ILL_2013 = True
        End If
        ConfiguraPulsantePassaggio_SI_NO_Impianto(clDati.E_SINGOLO_SERVIZIO.L)

        btnRelazione_TRA_NOimpianto.Enabled = Not ProgettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013
        If ProgettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = True Then
            Diagnosi.EdificioNonDotatoDiImpianto_TRA_2013 = True
        End If
        ConfiguraPulsantePassaggio_SI_NO_Impianto(clDati.E_SINGOLO_SERVIZIO.T)


    End Sub
    ''' <summary>
    ''' Picks the flag, button and long service name for one service, then sets the button's
    ''' caption, its off/on image and its tooltip. When the flag is True, the off image shows that
    ''' the service is excluded from the consumption used for calibration; otherwise the on image is
    ''' used.
    ''' </summary>
    Private Sub ConfiguraPulsantePassaggio_SI_NO_Impianto(ByVal SingoloServizio As clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next
        Dim Si_NO As Boolean
        Dim btn As DevComponents.DotNetBar.ButtonItem = Nothing
        Dim NomeEstesoServizio As String = ""
        Select Case SingoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Si_NO = Diagnosi.EdificioNonDotatoDiImpianto_RISC_2013
                btn = btnRelazione_RISC_NOimpianto
                NomeEstesoServizio = My.Resources.Climatizzazione_invernale
            Case clDati.E_SINGOLO_SERVIZIO.W
                Si_NO = Diagnosi.EdificioNonDotatoDiImpianto_ACS_2013
                btn = btnRelazione_ACS_NOimpianto
                NomeEstesoServizio = My.Resources.Acqua_calda_sanitaria
            Case clDati.E_SINGOLO_SERVIZIO.C
                Si_NO = Diagnosi.EdificioNonDotatoDiImpianto_RAFF_2013
                btn = btnRelazione_RAFF_NOimpianto
                NomeEstesoServizio = My.Resources.Climatizzazione_estiva
            Case clDati.E_SINGOLO_SERVIZIO.V
                Si_NO = Diagnosi.EdificioNonDotatoDiImpianto_VENT_2013
                btn = btnRelazione_VENT_NOimpianto
                NomeEstesoServizio = My.Resources.Ventilazione_meccanica
            Case clDati.E_SINGOLO_SERVIZIO.L
                Si_NO = Diagnosi.EdificioNonDotatoDiImpianto_ILL_2013
                btn = btnRelazione_ILL_NOimpianto
                NomeEstesoServizio = My.Resources.Illuminazione1
            Case clDati.E_SINGOLO_SERVIZIO.T
                Si_NO = Diagnosi.EdificioNonDotatoDiImpianto_TRA_2013
                btn = btnRelazione_TRA_NOimpianto
                NomeEstesoServizio = My.Resources.Trasporto_persone_o_cose
        End Select

        ' The caption is set before InitButton is called, so btn.Text passes the generic "service"
        ' resource text through as the caption.
        btn.Text = My.Resources.Servizio
        If Si_NO = True Then
            InitButton(btn, btn.Text, Archivi.My.Resources.off_24, NomeEstesoServizio, "Considera/non considera il servizio nel calcolo del consumo per la calibrazione del modello", DevComponents.DotNetBar.eImagePosition.Top)
        Else
            InitButton(btn, btn.Text, Archivi.My.Resources.on_24, NomeEstesoServizio, "Considera/non considera il servizio nel calcolo del consumo per la calibrazione del modello", DevComponents.DotNetBar.eImagePosition.Top)
        End If
        ' A disabled button means the project has no system for this service (see InitImpianto).
        ' Its tooltip is replaced with an explanation instead of the toggle hint.
        If btn.Enabled = False Then Tooltip_CreaSuper(btn, NomeEstesoServizio, "Servizio non attivo nel modello")
        btn.RibbonWordWrap = False
        btn.RecalcSize()

    End Sub
    ''' <summary>
    ''' Creates an empty diagnosis and picks a default certification GUID: the building's GUID when
    ''' heating is centralised, otherwise the first unit's GUID. It then copies the address data,
    ''' initialises from the project (seeded from a saved file in one case) and adds one zone per
    ''' project zone.
    ''' </summary>
    Private Sub Diagnosi_Nuova()
        On Error Resume Next

        pDiagnosi = New Archivi.DIAGNOSI.clDiagnosi

        ' Runs only when the GUID is still empty, so a GUID chosen earlier is kept. If there are
        ' no units, reading item 0 fails, the error is skipped, and the GUID stays empty.
        If pGUID_CERTIFICAZIONE = "" Then
            If pEdificio.CENTRALIZZATO_Riscaldamento = True Then
                pGUID_CERTIFICAZIONE = pEdificio.GUID
            Else
                ' considero solo la prima UI
                pGUID_CERTIFICAZIONE = pEdificio.UnitàImmobiliari(0).GUID
            End If
        End If


        pDiagnosi.Comune = ProgettoCorrente.Comune
        pDiagnosi.CAP = pProgettoCorrente.istanzaComune.CAP
        pDiagnosi.Provincia = pProgettoCorrente.istanzaComune.Provincia
        pDiagnosi.Indirizzo = pProgettoCorrente.Indirizzo



        If cmbEI.Visible Then
            Dim DiagnosiUnitàImmobiliareCorrente As New Archivi.DIAGNOSI.clDiagnosi

            ' Uses the same "diagnosi.<id>.xml" naming that Diagnosi_Carica and Diagnosi_Salva use
            ' with the certification GUID, so it finds the file saved earlier for the first combo
            ' entry.
            Dim DIAGNOSIFILENAME = IO.Path.Combine(pFolderTemp, "diagnosi." & DirectCast(cmbEI.Items.Item(0), Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva & ".xml")

            ' This is true when the certification GUID differs from the first combo entry. Only
            ' then is Inizializza seeded from that entry's saved file when one exists; otherwise
            ' it is initialised from the project alone.
            Dim DIAGNOSINOTROVATA = pGUID_CERTIFICAZIONE <> DirectCast(cmbEI.Items.Item(0), Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
            If DIAGNOSINOTROVATA Then
                If IO.File.Exists(DIAGNOSIFILENAME) Then
                    DiagnosiUnitàImmobiliareCorrente.Carica(DIAGNOSIFILENAME)
                    pDiagnosi.Inizializza(ProgettoCorrente, DiagnosiUnitàImmobiliareCorrente)
                Else
                    pDiagnosi.Inizializza(ProgettoCorrente)
                End If
            Else
                pDiagnosi.Inizializza(ProgettoCorrente)
            End If
        Else
            pDiagnosi.Inizializza(ProgettoCorrente)
        End If


        ' Project zones are indexed from 1 to gb_numZone. Each diagnosis zone keeps the project
        ' zone's GUID so that Diagnosi_Carica can match it later.
        For ZoneIndex = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone
            Dim Z As New Archivi.DIAGNOSI.clZona
            Z.GUID = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).GUIDZona
            Z.Ricambion = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).N
            Z.Id = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).id

            ' All 24 hourly set-points start out constant. For example, Tint_Risc 20 and Tint_Raff
            ' 26 give TempInt and TempInt2 all 20, and TempInt_Est and TempInt2_Est all 26, for
            ' hours 0 to 23.
            For IndiceOrario = 0 To 23
                Z.TempInt(IndiceOrario) = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).Tint_Risc
                Z.TempInt2(IndiceOrario) = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).Tint_Risc
                Z.TempInt_Est(IndiceOrario) = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).Tint_Raff
                Z.TempInt2_Est(IndiceOrario) = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).Tint_Raff
            Next
            pDiagnosi.Zone.Add(Z)
        Next

    End Sub
    ''' <summary>
    ''' Replaces pDiagnosi with the saved file for the current certification GUID. When no file
    ''' exists, pDiagnosi is left untouched. After loading, climate data is refreshed from the
    ''' project and zones added to the project since the save are appended. Zones saved in the file
    ''' but no longer in the project are kept.
    ''' </summary>
    Private Sub Diagnosi_Carica()
        On Error Resume Next

        Dim DIAGNOSIFILENAME = IO.Path.Combine(pFolderTemp, "diagnosi." & pGUID_CERTIFICAZIONE & ".xml")
        If IO.File.Exists(DIAGNOSIFILENAME) = True Then

            pDiagnosi = New Archivi.DIAGNOSI.clDiagnosi
            Dim DiagnosiTrovata As Boolean
            pDiagnosi.Carica(DIAGNOSIFILENAME)

            ' In trial mode, the municipality always comes from the current project, whatever the
            ' file holds.
            If Strumenti.Programma.IsProva Then
                pDiagnosi.Comune = ProgettoCorrente.Comune
            End If

            ' sanifico le date-clima dalla diagnosi solo se non è impostata una richiesta specifica di conservazione delle medie calcolate
            If Not pDiagnosi.ModificaDatiClimatici Then
                ' Overwrites all 12 monthly values (indices 0 to 11) of mean temperature and
                ' direct and diffuse irradiation with the project's calculation values.
                For Idx = 0 To 11
                    pDiagnosi.TMediaCalcolo(Idx) = pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(Idx)
                    pDiagnosi.Hh(Idx) = pProgettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(Idx)
                    pDiagnosi.Hd(Idx) = pProgettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(Idx)
                Next
            End If


            For ZoneIndex = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone

                DiagnosiTrovata = False
                ' Matches on zone GUID only, by a linear scan of the loaded zones for each project
                ' zone.
                For D = 0 To pDiagnosi.Zone.Count - 1
                    If pDiagnosi.Zone(D).GUID = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).GUIDZona Then
                        DiagnosiTrovata = True
                        Exit For
                    End If
                Next

                ' A missing zone gets the same defaults as in Diagnosi_Nuova: constant heating and
                ' cooling set-points for all 24 hours.
                If Not DiagnosiTrovata Then
                    Dim Z As New Archivi.DIAGNOSI.clZona
                    Z.GUID = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).GUIDZona
                    Z.Ricambion = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).N
                    Z.Id = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).id

                    For IndiceOrario = 0 To 23
                        Z.TempInt(IndiceOrario) = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).Tint_Risc
                        Z.TempInt2(IndiceOrario) = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).Tint_Risc
                        Z.TempInt_Est(IndiceOrario) = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).Tint_Raff
                        Z.TempInt2_Est(IndiceOrario) = pProgettoCorrente.IstanzaProprieta.gb_Zone(ZoneIndex).Tint_Raff
                    Next
                    pDiagnosi.Zone.Add(Z)
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Calls Registra, then writes pDiagnosi to the file named after the certification GUID, so the
    ''' next Diagnosi_Carica with the same GUID reads it back.
    ''' </summary>
    Private Sub Diagnosi_Salva()
        On Error Resume Next

        Registra()

        Dim DIAGNOSIFILENAME = IO.Path.Combine(pFolderTemp, "diagnosi." & pGUID_CERTIFICAZIONE & ".xml")
        pDiagnosi.Salva(DIAGNOSIFILENAME)
        ' Err is not cleared before Registra runs, so an error raised there also reaches this
        ' check. It is shown with the same save-error message.
        If Err.Number <> 0 Then
            MsgBox("Errore nel salvataggio della diagnosi: " & Err.Description, MsgBoxStyle.Exclamation)
            Err.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Has no error trap, so any exception reaches the caller. Syncs the flags, then passes the
    ''' shared state to the home, comparison and zone controls. The scenario unit is GUID_UIScenario
    ''' when it is set, otherwise the certification GUID.
    ''' </summary>
    Private Sub Mostra()
        InitImpianto()
        sanificaBollette()

        Me.CtrHome.FolderTemp = pFolderTemp
        Me.CtrHome.ProgettoCorrente = ProgettoCorrente
        Me.CtrHome.Edificio = pEdificio
        Me.CtrHome.Diagnosi = Diagnosi
        Me.CtrHome.cmbEI = cmbEI
        Me.CtrHome.New_Load()

        CtrConfronta1.LaDiagnosi = pDiagnosi
        CtrConfronta1.New_Load(IIf(String.IsNullOrEmpty(pDiagnosi.GUID_UIScenario), pGUID_CERTIFICAZIONE, pDiagnosi.GUID_UIScenario), pEdificio, pProgettoCorrente, pFolderTemp, True)
        ' The normalisation toggle reflects the value stored in the diagnosis, not a default.
        btnConfronta_Normalizza.Checked = pDiagnosi.NormalizzaTemperature

        ' Tag "A" is set only while SelectedIndex is changed from code and is cleared right after.
        ' This lets code that reads the Tag tell that selection apart from a user choice.
        cmbEI.Tag = "A"
        For I = 0 To pEdificio.UnitàImmobiliari.Count - 1
            If pEdificio.UnitàImmobiliari.Item(I).GUID = IIf(String.IsNullOrEmpty(pDiagnosi.GUID_UIScenario), pGUID_CERTIFICAZIONE, pDiagnosi.GUID_UIScenario) Then
                cmbEI.SelectedIndex = I
                Exit For
            End If
        Next
        ' With no matching unit, the last combo item is selected.
        If cmbEI.SelectedIndex = -1 Then cmbEI.SelectedIndex = cmbEI.Items.Count - 1
        cmbEI.Tag = ""

        CtrZone1.cmbEI = cmbEI
        CtrZone1.GUID_CERTIFICAZIONE = pGUID_CERTIFICAZIONE
        ' GUIDEI gets the certification GUID, not the unit selected in the combo just above.
        CtrZone1.GUIDEI = pGUID_CERTIFICAZIONE
        CtrZone1.FolderTemp = pFolderTemp
        CtrZone1.Diagnosi = Diagnosi
        CtrZone1.ProgettoCorrente = pProgettoCorrente
        CtrZone1.Edificio = pEdificio
        CtrZone1.Mostra("")


        ' The print panel is reloaded only if interfaccia_CreaStampa has already created it.
        If CtrHOME_Stampa1 IsNot Nothing Then
            CtrHOME_Stampa1.New_Load(pFolderTemp, True, False)
        End If

    End Sub

    ''' <summary>
    ''' Creates the print panel at most once, docked over the whole form and brought to the front.
    ''' Later calls return at once, so after creation only Mostra reloads it.
    ''' </summary>
    Private Sub interfaccia_CreaStampa()
        On Error Resume Next
        If CtrHOME_Stampa1 IsNot Nothing Then Exit Sub

        CtrHOME_Stampa1 = New ctrHOME_Stampa

        CtrHOME_Stampa1.Dock = DockStyle.Fill

        CtrHOME_Stampa1.AttivaEdit(False)

        Me.Controls.Add(CtrHOME_Stampa1)

        CtrHOME_Stampa1.BringToFront()
        CtrHOME_Stampa1.NoComandi = False
        CtrHOME_Stampa1.New_Load(pFolderTemp, True, False)

    End Sub

    ''' <summary>
    ''' Creates the inventory panel once, inside the bills split container's second panel instead of
    ''' on the form. Unlike the print and signature panels, it is not loaded here.
    ''' </summary>
    Private Sub interfaccia_CreaInventario()
        On Error Resume Next
        If CtrInventario1 IsNot Nothing Then Exit Sub
        CtrInventario1 = New ctrInventarioEnergetico
        CtrInventario1.Dock = DockStyle.Fill
        SplitContainerBollette.Panel2.Controls.Add(CtrInventario1)
        CtrInventario1.BringToFront()

    End Sub

    ''' <summary>
    ''' Creates the signature panel once, fills the form with it, brings it to the front and loads
    ''' it from the temp folder.
    ''' </summary>
    Private Sub interfaccia_CreaFirma()
        On Error Resume Next
        If ctrFirma1 IsNot Nothing Then Exit Sub
        ctrFirma1 = New ctrFirma(True)
        ctrFirma1.Dock = DockStyle.Fill
        Me.Controls.Add(ctrFirma1)
        ctrFirma1.BringToFront()

        ctrFirma1.New_Load(pFolderTemp)

    End Sub
    ''' <summary>
    ''' Docks a bill control in the bills panel, loads it from the temp folder and subscribes to its
    ''' three events. Each call adds the handlers again, so call it only once per control.
    ''' </summary>
    Private Sub interfaccia_CreaBollette_Colloca(ByVal oggetto As ctrBollette)
        On Error Resume Next

        oggetto.Dock = DockStyle.Fill
        SplitContainerBollette.Panel2.Controls.Add(oggetto)

        oggetto.New_Load(pFolderTemp)

        AddHandler oggetto.NuoveBollette, AddressOf Bollette_Bulk
        AddHandler oggetto.ImportaExcel, AddressOf Bollette_ImportaExcel

        AddHandler oggetto.Aggiorna, AddressOf ctrBolletta_Aggiorna
    End Sub
    ''' <summary>
    ''' Refreshes the bill count and total cost shown on the selected tree node. Only nodes whose
    ''' name starts with "W" are updated.
    ''' </summary>
    Private Sub ctrBolletta_Aggiorna(sender As Object, e As EventArgs)

        On Error Resume Next

        Dim NODO As DevComponents.AdvTree.Node = AdvTree1.SelectedNode
        If NODO Is Nothing Then Exit Sub
        If NODO.Name.StartsWith("W") = False Then Exit Sub

        Dim ctrB As ctrBollette = getOggettoBollette()

        ' Cell 0 holds the node's label. Removing index 1 twice drops the old count and cost, and
        ' the new values are then appended in the same order.
        If NODO.Cells.Count > 1 Then

            ' BeginUpdate and EndUpdate group the removal and re-adding into one redraw.
            AdvTree1.BeginUpdate()
            NODO.Cells.RemoveAt(1)
            NODO.Cells.RemoveAt(1)

            NODO.Cells.Add(New DevComponents.AdvTree.Cell(ctrB.numeroBollette.ToString("N0")))
            NODO.Cells.Item(NODO.Cells.Count - 1).StyleNormal = pStileDestra

            ' N0 and N2 use the current culture. For example, 12 bills costing 1234.5 show as "12"
            ' and "1.234,50 €" under an Italian culture.
            NODO.Cells.Add(New DevComponents.AdvTree.Cell(ctrB.Costo.ToString("N2") & " €"))
            NODO.Cells.Item(NODO.Cells.Count - 1).StyleNormal = pStileDestra

            AdvTree1.EndUpdate()
            AdvTree1.Refresh()
        End If


    End Sub

End Class
