' Loads the bonus-fiscali scenario this control analyses and feeds it to the child controls
' CtrVerifiche, CtrTabellaBonus and CtrMassimali, which are always called in the order load, build
' the main HTML, then show the scenario by GUID. CaricaSDF builds a fresh scenario from the temp
' folder, while CaricaScenari fills the scenario combo and CaricaScenario picks the scenario from
' pScenari using the GUID stored in ClGlobal.prog. SettaDatiScenario then copies project and
' building data from ClGlobal into the scenario's ValutazioneDetrazioni.DatiInput, including flags
' derived from the generators of the plants involved in substitutions. ControllaWarningMassimali
' shows a spending-limit warning once per bonus type and can raise VaiErrore to send the user to
' the related page. Every method uses On Error Resume Next, so a failing statement is skipped and
' execution continues with the next one.
Imports System.Windows.Forms.ComboBox
Imports Syncfusion.GridApplicationLayout
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports DevComponents
Imports DevComponents.DotNetBar
Imports System.Data.SqlServerCe
Imports RensaTra.Controlli
Namespace BonusFiscali
Partial Public Class ctrDetrazioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True only when this call actually showed a warning, which requires SuperBonus mode
    ''' and a non-empty warning for this bonus type that has not been shown yet; any other case
    ''' returns False.
    ''' </summary>
    Private Function ControllaWarningMassimali(bonus As Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS) As Boolean

        ' Because errors resume at the next statement, a failing dialog still lets the code mark
        ' the warning as shown and return True.
        On Error Resume Next

        Dim Back As Boolean = False

        If ClGlobal.prog.SuperBonus Then

            If Me.pScenarioCollettivo IsNot Nothing AndAlso Me.pScenarioCollettivo.ValutazioneMassimaliSpesa IsNot Nothing AndAlso Me.pScenarioCollettivo.ValutazioneMassimaliSpesa(bonus) IsNot Nothing Then

                If Me.pScenarioCollettivo.ValutazioneMassimaliSpesa(bonus).WarningVisualizzato = False AndAlso Not String.IsNullOrEmpty(Me.pScenarioCollettivo.ValutazioneMassimaliSpesa(bonus).Warning) Then

                    Using msg As New RensaTra.Controlli.LogicalMsgBox(Me.pScenarioCollettivo.ValutazioneMassimaliSpesa(bonus).Warning, 0)

                        Dim tipo As frmErrori.E_ERRORE = frmErrori.E_ERRORE.DATI_GENERALI
                        Dim Pagina As String = "Relazione"
                        ' The first matching substring wins, checked in the order Strutture,
                        ' Generatori, Interventi; a warning containing both "menu Generatori" and
                        ' "menu Interventi" maps to GENERATORI, and one with none of them keeps
                        ' DATI_GENERALI and "Relazione".
                        Select Case True
                            Case Me.pScenarioCollettivo.ValutazioneMassimaliSpesa(bonus).Warning.Contains("menu Strutture")
                                tipo = frmErrori.E_ERRORE.STRUTTURE
                                Pagina = "Strutture"
                            Case Me.pScenarioCollettivo.ValutazioneMassimaliSpesa(bonus).Warning.Contains("menu Generatori")
                                tipo = frmErrori.E_ERRORE.GENERATORI
                                Pagina = "Generatori"
                            Case Me.pScenarioCollettivo.ValutazioneMassimaliSpesa(bonus).Warning.Contains("menu Interventi")
                                tipo = frmErrori.E_ERRORE.CONFRONTA
                                Pagina = "Interventi"
                        End Select


                        msg.BottoneOKText = "VAI a " & Pagina
                        msg.BottoneCANCELText = "Continua"

                        ' Only the OK button ("VAI a ...") raises VaiErrore with the chosen page
                        ' type; "Continua" just closes the dialog.
                        If msg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                            RaiseEvent VaiErrore(tipo, String.Empty)
                        End If

                    End Using


                    ' Set whatever button was pressed, so the same warning on this scenario object
                    ' is not shown again and later calls return False.
                    Me.pScenarioCollettivo.ValutazioneMassimaliSpesa(bonus).WarningVisualizzato = True

                    Back = True

                End If

            End If

        End If


        Return Back

    End Function


    ''' <summary>
    ''' Builds an unnamed collective scenario from the temp folder and loads it, then refreshes the
    ''' child controls; unlike CaricaScenario, the tables get Nothing when building their main HTML.
    ''' </summary>
    Private Sub CaricaSDF()

        On Error Resume Next

        Me.pScenarioCollettivo = New Archivi.Certificazione.Scenario(String.Empty, ClGlobal.folderTemp)
        ' The GUID is blanked before loading, and whatever GUID the scenario has afterwards is
        ' what the tables are asked to show.
        Me.pScenarioCollettivo.GUID = String.Empty
        Me.pScenarioCollettivo.Carica()



        Me.CtrVerifiche.New_Load(Me.pScenarioCollettivo, ClGlobal.prog)

        Me.CtrTabellaBonus.NewLoad()
        Me.CtrTabellaBonus.HTML_CreaPrincipale(Nothing)
        Me.CtrTabellaBonus.MostraScenario(Me.pScenarioCollettivo.GUID)

        Me.CtrMassimali.NewLoad()
        Me.CtrMassimali.HTML_CreaPrincipale(Nothing)
        Me.CtrMassimali.MostraScenario(Me.pScenarioCollettivo.GUID)

        SettaDatiProgetto(Me.pScenarioCollettivo)

        ' The user is asked only when calcolato is False; answering No leaves results uncomputed,
        ' but the virtual assistant still runs below.
        If Not calcolato Then
            If MsgBox("Vuoi eseguire le verifiche e la valutazione dell'accesso ai bonus fiscali?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                Me.CalcolaTutto()
            End If
        End If

        Me.AssistenteVirtualeEsponiNonVerificati()

    End Sub

    ''' <summary>
    ''' Outside SuperBonus mode there is no combo to fill, so the single scenario is loaded directly
    ''' and the method ends.
    ''' </summary>
    Private Sub CaricaScenari()

        On Error Resume Next

        If Not ClGlobal.prog.SuperBonus Then
            Me.CaricaScenario()
            Exit Sub
        End If


        ' BeginUpdate and EndUpdate suspend redrawing while the whole item list is rebuilt.
        Me.cmbScenario.BeginUpdate()
        Me.cmbScenario.Items.Clear()

        ' Stays -1, meaning no selection, when the GUID saved in the project is not among the
        ' listed scenarios.
        Dim ItemSelezionato = -1

        ' Scenarios are listed sorted by TipoDiIntervento, and those of type NONASSEGNATO are
        ' skipped, so they cannot be selected even when their GUID is the saved one.
        For Each scenario In Me.pScenari.OrderBy(Function(x) x.TipoDiIntervento)

            If scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO Then Continue For

            Dim el As New clElementoCombo
            el.Text = scenario.Descrizione
            el.GUID = scenario.GUID

            Me.cmbScenario.Items.Add(el)

            If ClGlobal.prog.SuperBonus_GUID_Scenario = scenario.GUID Then
                ' Index of the item just added; if several scenarios shared the saved GUID, the
                ' last one would be selected.
                ItemSelezionato = Me.cmbScenario.Items.Count - 1
            End If

        Next


        Me.cmbScenario.DisplayMember = "Text"
        Me.cmbScenario.ValueMember = "GUID"
        Me.cmbScenario.EndUpdate()

        ' Assigning SelectedIndex raises the combo's SelectedIndexChanged when the index changes,
        ' so any handler on cmbScenario runs at this point.
        Me.cmbScenario.SelectedIndex = ItemSelezionato

        ' Warns when filtering left no scenario at all, for example when every scenario is
        ' NONASSEGNATO.
        If Me.cmbScenario.Items.Count = 0 Then
            MsgBox(My.Resources.Non_ho_trovato_nessuno_scenari, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If

        Me.AssistenteVirtualeEsponiNonVerificati()


    End Sub


    ''' <summary>
    ''' Clears IstanzaVerifiche, resolves pScenarioCollettivo, updates the title, reloads the three
    ''' child controls with it and finally fills its input data through SettaDatiScenario.
    ''' </summary>
    Private Sub CaricaScenario()

        On Error Resume Next

        Me.IstanzaVerifiche = Nothing


        ' Outside SuperBonus the collective scenario is built for GUID_UI; the first time its GUID
        ' is saved in the project, afterwards the saved GUID overwrites the new one so the
        ' scenario keeps the same id across reloads.
        If Not ClGlobal.prog.SuperBonus Then
            Me.pScenarioCollettivo = Me.pScenari.GetScenarioCollettivo(Me.GUID_UI, ClGlobal.folderTemp)

            If String.IsNullOrEmpty(ClGlobal.prog.SuperBonus_GUID_Scenario) Then
                ClGlobal.prog.SuperBonus_GUID_Scenario = Me.pScenarioCollettivo.GUID
            Else
                Me.pScenarioCollettivo.GUID = ClGlobal.prog.SuperBonus_GUID_Scenario
            End If

        Else
            ' In SuperBonus mode the scenario is only looked up by the saved GUID, so it can be
            ' Nothing when nothing was chosen in the combo.
            Me.pScenarioCollettivo = Me.pScenari.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)
        End If

        If Me.pScenarioCollettivo Is Nothing Then
            Me.lblTitolo.Text = "Nessuno scenario selezionato"
        Else
            Me.lblTitolo.Text = $"Analisi dello scenario: <b>{Me.pScenarioCollettivo.Descrizione}</b>"
        End If

        ' With no scenario, the statements that read its GUID fail and are skipped, while the
        ' others still run.
        Me.CtrVerifiche.New_Load(Me.pScenarioCollettivo, ClGlobal.prog)

        Me.CtrTabellaBonus.NewLoad()
        Me.CtrTabellaBonus.HTML_CreaPrincipale(Me.pScenarioCollettivo)
        Me.CtrTabellaBonus.MostraScenario(Me.pScenarioCollettivo.GUID)


        Me.CtrMassimali.NewLoad()
        Me.CtrMassimali.HTML_CreaPrincipale(Me.pScenarioCollettivo)
        Me.CtrMassimali.MostraScenario(Me.pScenarioCollettivo.GUID)

        ctrDetrazioni.SettaDatiScenario(Me.pScenarioCollettivo)

    End Sub

    ''' <summary>
    ''' Shared, so it only works through ClGlobal and the scenario passed in; besides DatiInput it
    ''' also writes ClGlobal.prog.SoggettoIRPEF and EdificioStrumentale in SuperBonus mode and
    ''' SostituisceScaldaacquaconPDC on central plants. Nothing is done for a missing scenario.
    ''' </summary>
    Public Shared Sub SettaDatiScenario(ByRef scenario As Archivi.Certificazione.Scenario)

        On Error Resume Next

        If scenario Is Nothing Then Exit Sub
        If Archivi.ClGlobal.prog.SuperBonus Then

            ' Areas are summed per tax regime and per use so the project-level flags below follow
            ' the majority of Superficie_2013.
            Dim superficieIRPEF As Double = 0
            Dim superficieIRES As Double = 0

            Dim superficieStrumentali = 0.0
            Dim superficieNonStrumentali = 0.0

            Dim ELAONLUS As Boolean = False

            For Each ui In Archivi.ClGlobal.edificio.UnitàImmobiliariSuperbonus
                If ui.Dati_Aggiuntivi.SoggettoIRPEF Then superficieIRPEF += ui.Superficie_2013 Else superficieIRES += ui.Superficie_2013
                If ui.Dati_Aggiuntivi.BeneStrumentale Then superficieStrumentali += ui.Superficie_2013 Else superficieNonStrumentali += ui.Superficie_2013

                If ui.BeneficiariBonus.ONLUS Then ELAONLUS = True

            Next


            ' Majority by area: 120 m² IRPEF against 80 m² IRES gives True, and a tie of 100
            ' against 100 gives False; IRES is set as soon as any IRES area exists, and a single
            ' ONLUS unit sets ONLUS.
            ClGlobal.prog.SoggettoIRPEF = superficieIRPEF > superficieIRES
            scenario.ValutazioneDetrazioni.DatiInput.IRES = superficieIRES > 0
            ClGlobal.prog.EdificioStrumentale = superficieStrumentali > superficieNonStrumentali
            scenario.ValutazioneDetrazioni.DatiInput.ONLUS = ELAONLUS


        End If

        With scenario.ValutazioneDetrazioni.DatiInput

            .SoggettoSuperBonus = CType(ClGlobal.prog.SuperBonus_Tipo, Archivi.clProgetto.E_TIPO_SUPERBONUS)


            ' Treated as a condominium only when more than one unit is declared and the bonus
            ' target is the whole building.
            .Condominio = (ClGlobal.prog.NrUIBonusFiscali > 1 AndAlso ClGlobal.prog.UIBonusFiscali = ClGlobal.edificio.GUID)
            ' For example NrUIBonusFiscali = 4 on the whole building gives 4, but in SuperBonus
            ' mode the count of UnitàImmobiliariSuperbonus replaces it; a single unit always gives
            ' 1.
            .NrUI = IIf(.Condominio, ClGlobal.prog.NrUIBonusFiscali, 1)
            If ClGlobal.prog.SuperBonus AndAlso .Condominio Then
                .NrUI = ClGlobal.edificio.UnitàImmobiliariSuperbonus.Count
            End If

            ' A single unit is always autonomous; in a condominium, autonomy follows the
            ' centralised heating and hot-water flags.
            .Autonomo = IIf(.Condominio, ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False, True)
            .AutonomoW = IIf(.Condominio, ClGlobal.edificio.CENTRALIZZATO_ACS = False, True)

            .NuovaCostruzione = False

            .IRPEF = ClGlobal.prog.SoggettoIRPEF

            .Strumentale = ClGlobal.prog.EdificioStrumentale

            .AreaNonMetanizzata = ClGlobal.prog.AreaNonMetanizzata

            .ZonaAB = ClGlobal.prog.EdificioInCentroStorico OrElse ClGlobal.prog.EdificioInZonaCompletamento

            .Vincolato = ClGlobal.prog.EdificioVincolato

            .InterventoSuTutteUI = ClGlobal.prog.InterventoSuTuttiSerramenti AndAlso .Condominio AndAlso ClGlobal.prog.DataDIA_Legge178_2020 = False

            .ClasseStatoDiFatto = scenario.ClasseCertificatoStatoDiFatto

            .ClasseIntervento = scenario.ClasseCertificatoStatoDiPost


            ' Whole-building target takes surface and use from the building, otherwise from the
            ' single unit chosen in the project.
            If ClGlobal.prog.UIBonusFiscali = ClGlobal.edificio.GUID Then
                .Superficie = ClGlobal.edificio.Superficie_2013
                .Classificazione = ClGlobal.prog.Classificazione
                .Residenziale = ClGlobal.prog.E_Residenziale
                For Each ui In ClGlobal.edificio.UnitàImmobiliariSuperbonus

                    ' Each pass overwrites the flag and the loop stops at the first unit in
                    ' category A/1, A/8 or A/9, so it ends True if any unit matches; with no units
                    ' the previous value is kept.
                    .CategoriaCatastaleNonPermessa = ui.Dati_Aggiuntivi.CategoriaCatastaleIs("A/1") OrElse ui.Dati_Aggiuntivi.CategoriaCatastaleIs("A/8") OrElse ui.Dati_Aggiuntivi.CategoriaCatastaleIs("A/9")

                    If .CategoriaCatastaleNonPermessa Then Exit For
                Next
                If .Condominio Then
                    ' Appurtenances are only counted for a condominium.
                    .NrPertinenze = ClGlobal.edificio.NrPertinenze
                Else
                    .NrPertinenze = 0
                End If
            Else
                Dim ui = ClGlobal.edificio.GetUnitàImmobiliare(ClGlobal.prog.UIBonusFiscali)
                .Superficie = ui.Superficie_2013
                .Classificazione = ui.function_DestinazioneUso(ClGlobal.prog)
                .Residenziale = ui.E_Residenziale(ClGlobal.prog)
                .CategoriaCatastaleNonPermessa = ui.Dati_Aggiuntivi.CategoriaCatastaleIs("A/1") OrElse ui.Dati_Aggiuntivi.CategoriaCatastaleIs("A/8") OrElse ui.Dati_Aggiuntivi.CategoriaCatastaleIs("A/9")
                .NrPertinenze = 0
            End If

            .ComuneSisma = ClGlobal.prog.istanzaComune.EventoSismico

            .ContributoRicostruzioneRichiesto = ClGlobal.prog.ContributoRicostruzioneRichiesto
            .ContributoRicostruzioneErogato = ClGlobal.prog.ContributoRicostruzioneErogato


            .ComuneMontano = ClGlobal.prog.istanzaComune.Montano

            .ComuneSoggettoAdInfrazione = ClGlobal.prog.istanzaComune.SoggettoAdInfrazione

            .Articolo10bis = ClGlobal.prog.E_OspedaleCasermaRSA
            ' For example Sutile 1500 and SupOsservatorioAdE 1000 give 1.5; a zero divisor gives
            ' Infinity or NaN in Double arithmetic before the Single conversion.
            .RapportoSupArticolo10bis = CType(ClGlobal.prog.Sutile / ClGlobal.prog.SupOsservatorioAdE, Single)

            ' All generator-derived flags are reset first so values from a previous call do not
            ' survive.
            .GeneratoreCOGE = False
            .postTeleriscaldamento = False
            .postBiomassa = False
            .postCondensazione = False
            .postCondensazioneAria = False
            .postPDCoIbrido = False

            .sostituzioneScaldaacquaconPDC = False

            ' Only generator substitutions are examined; each one checks the plant being replaced
            ' and then the plant replacing it.
            For i = 0 To scenario.Sostituzioni.Count - 1

                If scenario.Sostituzioni(i).Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then

                    ' Becomes True when the old plant serves only hot water and has a hot-water
                    ' generator that is electric with cmbTipoGeneratore = 1, or fossil-fuelled on
                    ' metano or gasolio while bool31 is set.
                    Dim solowebasto As Boolean = False

                    Dim cc = ClGlobal.edificio.CentraliTermiche.Find(scenario.Sostituzioni(i).GUIDCentraleDaSostuire)


                    If cc IsNot Nothing Then
                        If cc.Serve_SoloW Then
                            cc.SostituisceScaldaacquaconPDC = False
                            ' Generator lists are loaded on demand, without a database connection,
                            ' when they have not been read yet.
                            If cc.generatori_XML Is Nothing Then
                                cc.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
                            End If

                            For ig As Integer = 0 To cc.generatori_XML.Count - 1
                                If cc.generatori_XML(ig).Serve_W Then
                                    Select Case cc.generatori_XML(ig).categoria
                                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                                            Dim ge = CType(cc.generatori_XML(ig), clGeneratore_EnergiaElettrica)
                                            If ge.cmbTipoGeneratore = 1 Then
                                                solowebasto = True
                                            End If
                                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                            Dim ge = CType(cc.generatori_XML(ig), clGeneratore_Gas_CombustibileFossile)
                                            If cc.bool31 Then
                                                If ge.Combustibile.ToLower = "metano" OrElse ge.Combustibile.ToLower = "gasolio" Then
                                                    solowebasto = True
                                                End If
                                            End If

                                    End Select
                                End If
                            Next

                        End If
                    End If


                    ' Every generator of the new plant is scanned, and each category found
                    ' switches on its flag.
                    Dim destinazione = ClGlobal.edificio.CentraliTermiche.Find(scenario.Sostituzioni(i).GUIDCentraleNuova)

                    If destinazione.generatori_XML Is Nothing Then
                        destinazione.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
                    End If

                    For ig As Integer = 0 To destinazione.generatori_XML.Count - 1
                        destinazione.SostituisceScaldaacquaconPDC = False
                        If destinazione.generatori_XML(ig).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE Then
                            .GeneratoreCOGE = True
                        End If

                        If destinazione.generatori_XML(ig).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento Then
                            .postTeleriscaldamento = True
                        End If

                        If destinazione.generatori_XML(ig).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                            .postBiomassa = True
                        End If

                        If destinazione.generatori_XML(ig).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                            Dim g = CType(destinazione.generatori_XML(ig), clGeneratore_Gas_CombustibileFossile)
                            If g.EunGeneratoreACondensazione Then
                                .postCondensazione = True
                                If g.EunGeneratoreAdAriaCalda Then .postCondensazioneAria = True
                            End If


                        End If

                        ' A heat pump sets postPDCoIbrido when it serves heating or the plant is
                        ' hybrid; when it serves hot water replacing a water heater as detected
                        ' above, both plants and the input data are marked.
                        If destinazione.generatori_XML(ig).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse destinazione.generatori_XML(ig).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
                            If destinazione.generatori_XML(ig).Serve_H OrElse destinazione.SistemaIbrido(False) Then
                                .postPDCoIbrido = True
                            End If

                            If destinazione.generatori_XML(ig).Serve_W Then
                                If solowebasto Then
                                    destinazione.SostituisceScaldaacquaconPDC = True
                                    cc.SostituisceScaldaacquaconPDC = True
                                    .sostituzioneScaldaacquaconPDC = True
                                End If
                            End If
                        End If
                    Next


                End If

                ' Stops scanning substitutions once all six flags are True;
                ' sostituzioneScaldaacquaconPDC is not part of this test, so later substitutions
                ' are not checked for it.
                If .GeneratoreCOGE AndAlso .postTeleriscaldamento AndAlso .postBiomassa AndAlso .postCondensazione AndAlso .postCondensazioneAria AndAlso .postPDCoIbrido Then Exit For

            Next

        End With

    End Sub

End Class

End Namespace
