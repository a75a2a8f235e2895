' Part of the ctrDetrazioni user control: it fills a scenario's tax-deduction input data from the
' global project and building, sends print and export commands to the child control of the
' selected tab, and runs the full verification calculation. CalcolaTutto is the main path. It
' checks the building, branches to the separate L90 path when needed, loads the project or
' scenario data, copies the calculation results into clDetrazioni, runs the Verifica_ checks in a
' fixed order, shows them in CtrVerifiche, then saves and serializes. The state shared between
' methods includes ClGlobal.prog, ClGlobal.edificio, pScenarioCollettivo, IstanzaCalcolo and
' clDetrazioni.
Imports Syncfusion.Grid
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.VerificheDiLegge
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.prodotto
Imports TERMOLOG.Archivi.Certificazione.IFC
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio
Imports System.Xml

Namespace BonusFiscali

    Partial Public Class ctrDetrazioni
        Inherits System.Windows.Forms.UserControl

#Region "Variabili globali"

#End Region

#Region "Setta dati condominio"

        ''' <summary>
        ''' Shared routine that writes ClGlobal.prog flags and
        ''' scenario.ValutazioneDetrazioni.DatiInput. Because of On Error Resume Next, a failing
        ''' statement is skipped and the rest still run, so any field it could not compute keeps its
        ''' previous value.
        ''' </summary>
        Public Shared Sub SettaDatiProgetto(ByRef scenario As TERMOLOG.Archivi.Certificazione.Scenario)
            'metto tutti i dati che mi chiederanno
            'devo contare i m2 con beneficiaro persona fisica e IRPEF
            On Error Resume Next

            ' With no scenario it exits before touching ClGlobal.prog, so the IRPEF and
            ' strumentale flags are not recomputed either.
            If scenario Is Nothing Then Exit Sub

            'Superficie condominiale
            Dim superficie As Double = 0
            ' Floor-area accumulators. Every unit adds its Superficie_2013 to exactly one of the
            ' IRPEF or non-IRPEF totals, and to exactly one of the instrumental or
            ' non-instrumental totals.
            Dim superficie_NO_IRPEF As Double = 0
            Dim superficieStrumentale As Double = 0
            Dim superficieStrumentale_NO As Double = 0
            Dim onlus As Boolean = False
            For Each ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                If ui.Dati_Aggiuntivi.SoggettoIRPEF Then
                    superficie += ui.Superficie_2013
                Else
                    superficie_NO_IRPEF += ui.Superficie_2013
                End If
                If ui.Dati_Aggiuntivi.BeneStrumentale Then
                    superficieStrumentale += ui.Superficie_2013
                Else
                    superficieStrumentale_NO += ui.Superficie_2013
                End If
                ' ONLUS becomes true as soon as any unit has an ONLUS beneficiary, and nothing
                ' sets it back to false inside the loop.
                If ui.BeneficiariBonus.ONLUS Then onlus = True
            Next

            ' Majority by area. For example, 120 m2 IRPEF against 80 m2 non-IRPEF gives True,
            ' while a tie of 100 against 100 gives False. IRES is true whenever any non-IRPEF area
            ' exists, so IRPEF and IRES can both be true.
            ClGlobal.prog.SoggettoIRPEF = superficie > superficie_NO_IRPEF
            scenario.ValutazioneDetrazioni.DatiInput.IRES = superficie_NO_IRPEF > 0

            ' Same majority rule for instrumental property: a tie gives False.
            ClGlobal.prog.EdificioStrumentale = superficieStrumentale > superficieStrumentale_NO
            scenario.ValutazioneDetrazioni.DatiInput.ONLUS = onlus

            With scenario.ValutazioneDetrazioni.DatiInput
                .SoggettoSuperBonus = ClGlobal.prog.SuperBonus_Tipo

                ' More than one unit before the works counts as a condominium. With one or zero
                ' units the building is treated as a single unit.
                .Condominio = ClGlobal.prog.AnteOperam.NrUI > 1

                .NrUI = ClGlobal.prog.AnteOperam.NrUI
                ' Appurtenances are counted only for a condominium; a single unit always reports
                ' 0.
                .NrPertinenze = IIf(.Condominio, ClGlobal.prog.AnteOperam.NrPertinenze, 0)
                ' For a single unit, heating and hot water are treated as autonomous even when the
                ' building flags say centralized.
                .Autonomo = IIf(.Condominio, Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento, True)
                .AutonomoW = IIf(.Condominio, Not ClGlobal.edificio.CENTRALIZZATO_ACS, True)

                .NuovaCostruzione = ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                ' These copy the values computed just above, so the majority calculation must run
                ' before this block.
                .IRPEF = ClGlobal.prog.SoggettoIRPEF
                .Strumentale = ClGlobal.prog.EdificioStrumentale
                .ZonaAB = ClGlobal.prog.EdificioInCentroStorico OrElse ClGlobal.prog.EdificioInZonaCompletamento
                .Vincolato = ClGlobal.prog.EdificioVincolato

                .AreaNonMetanizzata = ClGlobal.prog.AreaNonMetanizzata
                .InterventoSuTutteUI = False
                .ClasseStatoDiFatto = clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(ClGlobal.prog.AnteOperam.Classe)
                .QualitàInverno1 = ClGlobal.prog.AnteOperam.QualitàInverno
                .QualitàEstate1 = ClGlobal.prog.AnteOperam.QualitàEstate
                .Superficie = ClGlobal.edificio.Superficie_2013


                .Classificazione = ClGlobal.prog.Classificazione
                .Residenziale = ClGlobal.prog.E_Residenziale

                ' Each pass overwrites the flag, so the loop stops at the first unit in category
                ' A/1, A/8 or A/9 to keep True. If no unit matches, the last unit's False remains.
                ' With an empty list, the flag is left unchanged.
                For Each ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                    .CategoriaCatastaleNonPermessa = ui.Dati_Aggiuntivi.CategoriaCatastaleIs("A/1") OrElse ui.Dati_Aggiuntivi.CategoriaCatastaleIs("A/8") OrElse ui.Dati_Aggiuntivi.CategoriaCatastaleIs("A/9")
                    If .CategoriaCatastaleNonPermessa Then Exit For
                Next
                .ComuneSisma = ClGlobal.prog.istanzaComune.EventoSismico
                .ContributoRicostruzioneRichiesto = ClGlobal.prog.ContributoRicostruzioneRichiesto
                .ContributoRicostruzioneErogato = ClGlobal.prog.ContributoRicostruzioneErogato
                .ComuneMontano = ClGlobal.prog.istanzaComune.Montano
                .ComuneSoggettoAdInfrazione = ClGlobal.prog.istanzaComune.SoggettoAdInfrazione

                .Articolo10bis = ClGlobal.prog.E_OspedaleCasermaRSA

                ' Ratio of useful area to the reference area; for example 300 / 200 gives 1.5. If
                ' SupOsservatorioAdE is zero and the division raises, the error is skipped and the
                ' previous ratio stays.
                .RapportoSupArticolo10bis = ClGlobal.prog.Sutile / ClGlobal.prog.SupOsservatorioAdE

                ' All generator-derived flags are reset to False first, because the loop below
                ' only ever sets them to True; without the reset, results from an earlier call
                ' would persist.
                .GeneratoreCOGE = False
                .postTeleriscaldamento = False
                .postBiomassa = False
                .postCondensazione = False
                .postCondensazioneAria = False
                .postPDCoIbrido = False
                .sostituzioneScaldaacquaconPDC = False


                ' Scans the active heating plants in the as-is state, passing the same state name
                ' for all three state arguments.
                For Each cl As TERMOLOG.Archivi.cl_CentraleTermica In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                    ' Loads a plant's generators on demand when they have not been loaded yet, so
                    ' the loop below has a list to walk.
                    If cl.generatori_XML Is Nothing Then cl.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
                    ' The per-plant flag is cleared before its generators are scanned, so it
                    ' reflects only the current generators.
                    cl.SostituisceScaldaacquaconPDC = False
                    For i As Integer = 0 To cl.generatori_XML.Count - 1
                        ' Only generators marked as the object of the intervention affect the
                        ' flags.
                        If Not cl.generatori_XML(i).OggettoIntervento Then Continue For
                        If cl.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE Then .GeneratoreCOGE = True
                        If cl.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento Then .postTeleriscaldamento = True
                        If cl.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then .postBiomassa = True

                        If cl.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                            ' The cast is valid because the category was checked first. Warm-air
                            ' is tested only for condensing units, so postCondensazioneAria
                            ' implies postCondensazione.
                            If CType(cl.generatori_XML(i), clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then
                                .postCondensazione = True
                                If CType(cl.generatori_XML(i), clGeneratore_Gas_CombustibileFossile).EunGeneratoreAdAriaCalda Then .postCondensazioneAria = True
                            End If
                        End If

                        If cl.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE OrElse
                                cl.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                            ' Set for a gas/fossil or heat-pump generator that serves heating, or
                            ' for any such generator in a hybrid plant.
                            If cl.generatori_XML(i).Serve_H OrElse cl.SistemaIbrido(True) Then .postPDCoIbrido = True

                            ' A water-heater replacement is detected when the generator serves hot
                            ' water and the replaced category, compared in lower case, is one of
                            ' the two listed texts. Both the plant flag and the scenario flag are
                            ' set.
                            If cl.generatori_XML(i).Serve_W AndAlso
                                    (cl.generatori_XML(i).CategoriaSostituito.ToLower = "boiler elettrico" OrElse cl.generatori_XML(i).CategoriaSostituito.ToLower = "scaldacqua gas / gasolio") Then
                                cl.SostituisceScaldaacquaconPDC = True
                                .sostituzioneScaldaacquaconPDC = True
                            End If
                        End If
                    Next
                Next

            End With
        End Sub

#End Region

#Region "Gestione"

#Region "Stampa"

        ''' <summary>
        ''' Sends printing to the control of the selected tab; any other tab does nothing, and
        ''' errors are ignored.
        ''' </summary>
        Sub Stampa()
            On Error Resume Next

            Select Case SelectedTab
                Case E_TAB_DETRAZIONI.Bonus
                    CtrTabellaBonus.Stampa()
                Case E_TAB_DETRAZIONI.Massimali
                    StampaMassimali()
                Case E_TAB_DETRAZIONI.Verifiche
                    CtrVerifiche.Stampa()
                Case E_TAB_DETRAZIONI.Verifiche90
                    CtrVerifiche90.Stampa()
                Case E_TAB_DETRAZIONI.Calcolo
                    ctrIndiciERendimenti.Stampa_Grid()
                Case Else
            End Select

        End Sub

        ''' <summary>
        ''' Only the Verifiche, Verifiche90 and Calcolo tabs export; the Bonus and Massimali tabs do
        ''' nothing.
        ''' </summary>
        Sub Esporta()
            On Error Resume Next

            Select Case SelectedTab
                Case E_TAB_DETRAZIONI.Bonus
                    'commentato perché non abilitato nel menu a tendina
                Case E_TAB_DETRAZIONI.Massimali
                    'commentato perché non abilitato nel menu a tendina
                Case E_TAB_DETRAZIONI.Verifiche
                    CtrVerifiche.Esporta()
                Case E_TAB_DETRAZIONI.Verifiche90
                    CtrVerifiche90.Esporta()
                Case E_TAB_DETRAZIONI.Calcolo
                    ctrIndiciERendimenti.Esporta_Grid()
                Case Else
            End Select

        End Sub

        ''' <summary>
        ''' Full export exists only for the two verification tabs.
        ''' </summary>
        Sub EsportaCompleta()
            On Error Resume Next

            Select Case SelectedTab
                Case E_TAB_DETRAZIONI.Bonus
                    'commentato perché non abilitato nel menu a tendina
                Case E_TAB_DETRAZIONI.Massimali
                    'commentato perché non abilitato nel menu a tendina
                Case E_TAB_DETRAZIONI.Verifiche
                    CtrVerifiche.EsportazioneCompleta()
                Case E_TAB_DETRAZIONI.Verifiche90
                    CtrVerifiche90.EsportazioneCompleta()
                Case E_TAB_DETRAZIONI.Calcolo
                    'commentato perché non abilitato nel menu a tendina
                Case Else
            End Select

        End Sub

        ''' <summary>
        ''' Without a collective scenario it falls back to the simple print of the ceilings control.
        ''' Otherwise it builds a combined print for the bonus selected in CtrMassimali, with a
        ''' status window shown.
        ''' </summary>
        Private Sub StampaMassimali()
            On Error Resume Next

            'massimali cumulativi è attivabile dalla tab massimali se sono riuscito a leggere sfr e se il tab bonus seleziona voci nel dropdown
            If pScenarioCollettivo Is Nothing Then
                CtrMassimali.Stampa()
                Exit Sub
            End If


            Dim frm As New frmStatus
            frm.Text = "Stampa massimali"
            ' The status window cannot be cancelled, so the print always runs to the end.
            frm.AnnullaAbilitato = False
            frm.Show()
            frm.BringToFront()

            ' Starts empty; the path left here after StampaMassimali is the file that gets opened
            ' at the end.
            Dim pathFile As String = ""
            Dim c As New clStampaInterventoSuperbonus("", GUID_UI, ClGlobal.folderTemp)
            c.StampaMassimali(pScenarioCollettivo, CtrMassimali.BonusSelezionato, pathFile, frm)
            ' The status window is closed and disposed before the file is opened, so it does not
            ' stay on top of the viewer.
            frm.Close()
            frm.Dispose()

            StampaGenerica.ApriFile(pathFile, False, False)

        End Sub

#End Region

#Region "Calcolo"


        ''' <summary>
        ''' Returns True only when the full run reaches its end. Exit Function leaves the default
        ''' False when the building check fails. With On Error Resume Next, an error partway through
        ''' does not stop the later steps.
        ''' </summary>
        Public Function CalcolaTutto() As Boolean
            On Error Resume Next

            If Not ControllaEdificio() Then Exit Function

            ' L90 mode uses its own verification path, shows the failed checks in the assistant,
            ' and returns that path's result.
            If ModalitàL90 Then
                Dim ret As Boolean = CalcolaVerificheProgetto()
                AssistenteVirtualeEsponiNonVerificati()
                Return ret
            End If

            Dim certificatore As Boolean
            ' When no legal checks are required, a photovoltaic-only or thermal-only scenario
            ' still continues in certifier mode, which skips the dispersion recalculation and
            ' every Verifica_ step. Any other scenario shows a message and returns False.
            If Not CanCalculate() Then
                If pScenarioCollettivo.SoloFotovoltaico OrElse pScenarioCollettivo.SoloTermico Then
                    certificatore = True
                Else
                    MsgBox("Non sono richieste verifiche di legge per questo intervento.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                End If
                If Not certificatore Then Return False
            End If

            ' Stops with False when the designer module is not enabled.
            If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(TERMOLOG.Strumenti.Abilitazione.E_MODULI_DALNOTIX.Progettista, True) Then Return False

            InitControlloVerifiche()

            ' The calculation instance is created once and reused by later runs.
            If IstanzaCalcolo Is Nothing Then
                IstanzaCalcolo = New clCalcolaVerificheDiLegge_Detrazioni(ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio)
            End If

            ' A certifier with a PROGETTO scenario delegates entirely to CalcolaProgettoEsistente.
            ' This happens before database writes are suspended, so that suspension is never left
            ' on for this branch.
            If ClGlobal.prog.SuperBonusCertificatore AndAlso pScenarioCollettivo.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO Then
                Return CalcolaProgettoEsistente()
            End If


            ' Suspends database write logging for the whole run; it is switched back on just
            ' before the successful return.
            ClGlobal.SospendiRegistrazioneScritturaDB = True

            ' Dispersions are recalculated through the event only once; clearing the flag makes
            ' later runs skip it until it is set again.
            If RicalcolaDispersioni AndAlso Not certificatore Then
                RaiseEvent CalcolaDispersioni(Me, System.EventArgs.Empty)
                RicalcolaDispersioni = False
            End If

            Cursor = Cursors.WaitCursor
            StepProgress.Visible = True
            StepProgress.BringToFront()
            StepProgress.Progress.Text = My.Resources.Calcolo_in_corso
            StepProgress.LabelStato.Text = String.Empty

            ' Step 1 of the progress display; DoEvents lets the control repaint before the heavy
            ' work begins.
            StepProgress.CurrentStep = 1
            StepProgress.Progress.Value = 0
            Application.DoEvents()

            '***************************************************************
            'devo aggiornare le superfici disperdenti e il VL
            Call TERMOLOG.Archivi.clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(ClGlobal.edificio, ClGlobal.folderTemp, ClGlobal.prog, Nothing)
            ' For bonus-only projects, stale VerificheLegge*.xml files are deleted from the temp
            ' folder before recalculating.
            If ClGlobal.prog.SoloBonusFiscali Then
                Call TERMOLOG.Strumenti.Programma.EliminaFiles("VerificheLegge*.xml", ClGlobal.folderTemp)
            End If

            ' Designer path: the last-verified decree is updated except for Lombardy, then project
            ' data and the as-is state are loaded. Otherwise the decree is always updated, and
            ' scenario data and substitutions are loaded.
            If ClGlobal.prog.SuperBonusProgettista Then
                If ClGlobal.prog.IsLombardia Then
                Else
                    ClGlobal.prog.DecretoUltimaVerifica = ClGlobal.prog.Decreto
                End If

                SettaDatiProgetto(pScenarioCollettivo)

                SDF_Carica()
            Else
                ClGlobal.prog.DecretoUltimaVerifica = ClGlobal.prog.Decreto

                SettaDatiScenario(pScenarioCollettivo)
                ApplicaSostituzioni_Carica(True, True, True, True)
            End If


            ' Copies results already organised by the verification and calculation instances into
            ' clDetrazioni, which the Verifica_ steps and icons read afterwards.
            clDetrazioni.congruità_INTERVENTO = IstanzaVerifiche.CongruitàIntervento

            clDetrazioni.verifiche_STRUTTURE = IstanzaCalcolo.Verifiche_STRUTTURE
            clDetrazioni.verifiche_STRUTTURE_UI = IstanzaCalcolo.VerificheStruttureUI

            clDetrazioni.verifiche_MILANO = IstanzaCalcolo.Verifiche_MILANO

            clDetrazioni.verifiche_CONDENSA = IstanzaCalcolo.Verifiche_CONDENSA

            clDetrazioni.lista_PONTI = IstanzaCalcolo.ListaPonti

            clDetrazioni.detrazioni_STRUTTURE = IstanzaCalcolo.DetrazioniStrutture


            ' Plant GUIDs are joined with "_": for example {"a","b"} becomes "a_b", and Nothing
            ' becomes an empty string.
            If IstanzaCalcolo.guidCentrale Is Nothing Then
                clDetrazioni.guidCentrale = String.Empty
            Else
                clDetrazioni.guidCentrale = String.Join("_", IstanzaCalcolo.guidCentrale)
            End If


            'la classe clCalcolaVerificheDiLegge si è messa a calcolo
            'infatti, in Istanza calcolo, ho già organizzato i risultati
            '===================================================

            clDetrazioni.verifica_AreaSerramenti = IstanzaCalcolo.AreaSerramenti

            ' Step 2 has a maximum of 10, matching the ten PerformStep calls below. The project
            ' step is counted even when Verifica_Progetto is skipped, so the bar still reaches 10.
            StepProgress.CurrentStep = 2
            StepProgress.Progress.Maximum = 10
            StepProgress.Progress.Value = 0

            Application.DoEvents()

            ' Clears earlier results so the checks below do not add to a previous run.
            CtrVerifiche.Svuota()

            ' In certifier mode no checks run; only the result list and the saving below follow.
            If Not certificatore Then
                Verifica_Congruità()
                StepProgress.Progress.PerformStep()

                Verifica_Strutture()
                StepProgress.Progress.PerformStep()

                Verifica_Condensa()
                StepProgress.Progress.PerformStep()

                Verifica_Muffa()
                StepProgress.Progress.PerformStep()

                Verifica_HprimoT()
                StepProgress.Progress.PerformStep()

                Verifica_Detrazioni()
                StepProgress.Progress.PerformStep()

                Verifica_Generatore()
                StepProgress.Progress.PerformStep()

                If ClGlobal.prog.SuperBonusProgettista Then
                    Verifica_Progetto()
                End If
                StepProgress.Progress.PerformStep()

                Verifica_AreaSerramenti()
                StepProgress.Progress.PerformStep()

                Verifica_Regionali()
                StepProgress.Progress.PerformStep()
            End If

            'mostro le verifiche
            CtrVerifiche.New_Load(pScenarioCollettivo, ClGlobal.prog)
            ' Loads the new results into the verification control and selects the first one.
            CtrVerifiche.SelectPrimaVerifica()

            If ClGlobal.prog.SuperBonusProgettista Then
                ' For the designer, the icon is based on the result set indexed with Nothing;
                ' otherwise it is based on the collective scenario's entry.
                SettaIconaVerifiche(clDetrazioni(Nothing, Nothing))
            Else
                SettaIconaVerifiche(clDetrazioni(pScenarioCollettivo, Nothing))
            End If


            'aggiorno le icone delle tavure
            SettaIconaMassimali(pScenarioCollettivo.ValutazioneMassimaliSpesa(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).Rimanenza <= 0 AndAlso pScenarioCollettivo.ValutazioneMassimaliMiTE.Rimanenza <= 0)

            ' The designer saves only the collective scenario; otherwise the whole scenario set is
            ' saved when it exists.
            If ClGlobal.prog.SuperBonusProgettista Then
                pScenarioCollettivo.Salva()
            Else
                If pScenari IsNot Nothing Then
                    pScenari.Salva(True)
                End If
            End If

            ' Results are serialized after saving, so the stored scenarios and the verification
            ' file match this run.
            clDetrazioni.Serialize("")

            StepProgress.Visible = False
            Cursor = Cursors.Default
            calcolato = True

            AssistenteVirtualeEsponiNonVerificati()

            ' Turns database write logging back on at the end of the run.
            ClGlobal.SospendiRegistrazioneScritturaDB = False

            Return True

        End Function

        ''' <summary>
        ''' L90 verification path. It mirrors CalcolaTutto's setup, but runs only the L90 project
        ''' check and its own result control, and does not suspend database logging.
        ''' </summary>
        Private Function CalcolaVerificheProgetto() As Boolean
            On Error Resume Next

            If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(TERMOLOG.Strumenti.Abilitazione.E_MODULI_DALNOTIX.Progettista, True) Then Return False

            InitControlloVerifiche90()

            ' Here the last-verified decree is taken from the decree of the last calculation, not
            ' from the current decree.
            ClGlobal.prog.DecretoUltimaVerifica = ClGlobal.prog.DecretoUltimoCalcolo

            Cursor = Cursors.WaitCursor
            StepProgress.Visible = True
            StepProgress.BringToFront()
            StepProgress.Progress.Text = My.Resources.Calcolo_in_corso
            StepProgress.LabelStato.Text = String.Empty

            StepProgress.CurrentStep = 1
            StepProgress.Progress.Value = 0

            Application.DoEvents()

            Call Archivi.clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(ClGlobal.edificio, ClGlobal.folderTemp, ClGlobal.prog, Nothing)

            ' Loads the as-is state completely, although this path needs only part of it.
            SDF_Carica()
            'qui non ho necessità di caricare i dati cartografici pontiTermici, aperture, superfici opache
            ' cmq tutto il carica così com'è completo lo lascio


            StepProgress.CurrentStep = 2
            StepProgress.Progress.Maximum = 0
            StepProgress.Progress.Value = 0

            Application.DoEvents()

            CtrVerifiche90.Svuota()

            Verifica_Progetto_L90()


            CtrVerifiche90.New_Load(ClGlobal.prog)
            CtrVerifiche90.SelectPrimaVerifica()

            StepProgress.Visible = False
            Cursor = Cursors.Default
            calcolato = True

            ' Switches to the L90 results tab so the new checks are visible right away.
            SelectedTab = E_TAB_DETRAZIONI.Verifiche90

            Return True

        End Function

        ''' <summary>
        ''' Shows the main calculation results: it switches to the calculation tab, makes the
        ''' indices control visible, and refreshes it and its error display.
        ''' </summary>
        Sub Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
            On Error Resume Next

            SelectedTab = E_TAB_DETRAZIONI.Calcolo
            'aggiorno
            CtrIndiciCalcolo.Visible = True
            CtrIndiciCalcolo.Aggiorna()
            CtrIndiciCalcolo.MostraErroriCalcolo("")

        End Sub

#End Region

#End Region

    End Class
End Namespace
