' Drives the comparison, savings, Ecobonus and economic-result views of the scenario control.
' Before showing results, it decides whether every scenario must be recalculated, then hands the
' selected or calculated scenarios to the result sub-controls that build their HTML pages.
' InterventiCalcolati is the shared filter: it keeps scenarios that match the project's dynamic
' mode, are not precalculated for VAN and are already calculated. The comparison and the savings
' and APE views all test against that filtered set. Several procedures save project settings, the
' Diagnosi flag or scenario costs, run a calculation and put the saved values back. The remaining
' handlers connect tree, tab, combo and list events to the shared pScenarioSelezionatoDallUtente
' and start the separate TERMOLOG.Computi executable.
Imports System.IO
Imports DevComponents.AdvTree
Imports Syncfusion.Collections
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Computi.LoginCloud
Imports TERMOLOG.Archivi

Partial Public Class ctrTabConfronta
    Inherits UserControl



    ''' <summary>
    ''' Works in up to three stages, each of which can stop the method: at least two scenarios must
    ''' exist, at least two must be calculated, and all calculated ones must have 15459 results
    ''' built with identical economic inputs. When a stage fails and the user agrees, everything is
    ''' recalculated. The method then switches tab and calls itself again to retry, but only if the
    ''' tab checked is the selected one. With On Error Resume Next a failing line is skipped instead
    ''' of aborting the method.
    ''' </summary>
    Public Sub Confronta()
        On Error Resume Next

        If pScenari.Count < 2 Then
            MsgBox("Per effettura il confronto tra scenari è necessario che sia presente più di uno scenario." &
                   vbCrLf & "Crea una nuova simulazione di miglioramento.", vbInformation, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim scenariCalcolati As Scenari = InterventiCalcolati()
        If scenariCalcolati.Count < 2 Then
            If MsgBox("Per effettura il confronto tra scenari è necessario aver già calcolato più di uno scenario." & vbCrLf &
                        "Vuoi ricalcolare tutti gli scenari presenti?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then
                Exit Sub
            End If
            ' After recalculating, the retry only happens when TabConfronta is the selected tab;
            ' called from any other tab, the method ends here with results ready but no comparison
            ' shown.
            Calcola_Tutto(True, False)
            If Me.TabControlAdvCONFRONTA.SelectedTab Is TabConfronta Then
                Me.TabControlAdvCONFRONTA.SelectedTab = TabConfrontaConfronta
                Confronta()
            End If
            Exit Sub
        End If

        'controllo che i dati di input  della valutazione economica  siano gli stessi per tutti gli scenari
        'se non sono gli stessi uso automaticamente quelli dell'utente per ricalcolare

        Dim r As Double = txtR.Value
        Dim ri As Double = txtRi.Value
        Dim periodo As Integer = txtPeriodo.Value
        Dim payback As Integer = txtPayback.Value

        ' A scenario counts as having 15459 results only if its HTML result file exists on disk,
        ' so a missing file leads to the recalculation prompt.
        If Calcolati15459(scenariCalcolati) = False Then
            ' The prompt lists the values currently typed in the four input boxes, not the values
            ' stored in the scenarios.
            Dim opzioni As String = String.Format("Tasso di interesse: {0}%" & vbCrLf & _
                                                   "Tasso di inflazione: {1}%" & vbCrLf & _
                                                   "Periodo di calcolo: {2} anni" & vbCrLf & _
                                                   "Payback: {3} anni", _
                                                   txtR.Value, _
                                                   txtRi.Value, _
                                                   txtPeriodo.Value, _
                                                   txtPayback.Value)
            If MsgBox("Per effettura il confronto tra scenari è necessario aver eseguito la valutazione economica 15459 per tutti gli scenari." & vbCrLf & _
                      "Vuoi ricalcolare tutti gli scenari presenti con le seguenti opzioni?" & vbCrLf & vbCrLf & _
                      opzioni, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then
                Exit Sub
            End If

            Calcola_Val15459_Tutto()
            If Me.TabControlAdvCONFRONTA.SelectedTab Is Tab15459 Then
                Me.TabControlAdvCONFRONTA.SelectedTab = TabConfrontaConfronta
                Confronta()
            End If
            Exit Sub
        Else
            ' Once every scenario has results, the inputs stored in the first scenario replace the
            ' values read from the input boxes above.
            r = scenariCalcolati(0).ValutazioneEconomica.DatiInput.R
            ri = scenariCalcolati(0).ValutazioneEconomica.DatiInput.Ri
            periodo = scenariCalcolati(0).ValutazioneEconomica.DatiInput.Periodo
            payback = scenariCalcolati(0).ValutazioneEconomica.DatiInput.Payback

            ' Mixed inputs, e.g. one scenario at R = 3 and another at R = 4, make Uguali15459
            ' return False and lead to the same recalculate-and-retry flow used for missing
            ' results.
            If Uguali15459(scenariCalcolati) = False Then
                Dim opzioni As String = String.Format("Tasso di interesse: {0}%" & vbCrLf & _
                                                       "Tasso di inflazione: {1}%" & vbCrLf & _
                                                       "Periodo di calcolo: {2} anni" & vbCrLf & _
                                                       "Payback: {3} anni", _
                                                       txtR.Value, _
                                                       txtRi.Value, _
                                                       txtPeriodo.Value, _
                                                       txtPayback.Value)
                If MsgBox("Per effettura il confronto tra scenari è necessario aver eseguito la valutazione economica 15459 per tutti gli scenari con le stesse opzioni." & vbCrLf & _
                          "Vuoi ricalcolare tutti gli scenari presenti con le seguenti opzioni?" & vbCrLf & vbCrLf & _
                          opzioni, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then
                    Exit Sub
                End If

                Calcola_Val15459_Tutto()
                If Me.TabControlAdvCONFRONTA.SelectedTab Is Tab15459 Then
                    Me.TabControlAdvCONFRONTA.SelectedTab = TabConfrontaConfronta
                    Confronta()
                End If
                Exit Sub
            End If
        End If

        'imposto le variabili che usa la diagnosi per il web
        CtrConfrontaConfronta1.Diagnosi = Me.Diagnosi
        ' The normalization flag is passed on only while Diagnosi is on; with Diagnosi off it is
        ' forced to False. IIf evaluates both branches, so NormalizzaTemperature is read in either
        ' case.
        CtrConfrontaConfronta1.DiagnosiNormalizza = IIf(Me.Diagnosi, LaDiagnosi.NormalizzaTemperature, False)

        'mostro la pagina html della comparativa
        CtrConfrontaConfronta1.HTML_CreaConfronto(scenariCalcolati, Me.GetGUID_Legge90, NomeUI)
        Me.TabControlAdvCONFRONTA.SelectedTab = TabConfrontaConfronta
    End Sub

    ''' <summary>
    ''' Builds a new Scenari collection for the selected unit and temporary folder and fills it with
    ''' the scenarios that pass the filters. It returns an empty collection when pScenari is Nothing
    ''' or empty. Callers use the result both as comparison input and to test whether the selected
    ''' scenario has results.
    ''' </summary>
    Private Function InterventiCalcolati() As Scenari
        On Error Resume Next

        Dim ScenariCalcolati As New Scenari(GUID_Selezionata, pFoldertemp)

        If Not pScenari Is Nothing AndAlso pScenari.Count > 0 Then
            For Each s As Scenario In pScenari
                'accodo l'intervento solo se appartiene ad il progetto dinamico/non dinamico
                If ((Not pProgettoCorrente.isDinamico AndAlso s.Dinamico) OrElse
                    (pProgettoCorrente.isDinamico = True AndAlso s.Dinamico = False)) Then Continue For

                ' Scenarios precalculated for VAN are excluded, so they never reach the comparison
                ' and never enable the savings or APE views.
                If s.PrecalcolatoPerVAN Then Continue For
                ' Whether a scenario counts as calculated depends on the Legge 90 GUID and on the
                ' current Diagnosi and Normalizza settings, so changing either setting can change
                ' which scenarios are returned.
                If s.IsCalcolato(Me.GetGUID_Legge90, Me.Diagnosi, Me.Normalizza) Then
                    ScenariCalcolati.Add(s)
                End If
            Next
        End If

        Return ScenariCalcolati

    End Function

    ''' <summary>
    ''' Returns True only if every scenario's 15459 HTML file exists, stopping at the first missing
    ''' one. An empty collection returns True because the loop never runs.
    ''' </summary>
    Public Function Calcolati15459(ByVal scenari As Scenari) As Boolean
        On Error Resume Next

        Dim pathcorretto As String
        For Each s As Scenario In scenari
            pathcorretto = CtrRisultati15459.NomeHTML_Scenario(s.GUID)
            If File.Exists(pathcorretto) = False Then Return False
        Next

        Return True
    End Function

    ''' <summary>
    ''' Compares R, Ri, Periodo and Payback of each scenario with the first scenario's values using
    ''' exact equality, so the Double rates must match exactly. An empty collection counts as equal,
    ''' and the first scenario is compared with itself.
    ''' </summary>
    Public Function Uguali15459(ByVal scenari As Scenari) As Boolean
        On Error Resume Next

        If scenari.Count = 0 Then Return True

        Dim r As Double = scenari(0).ValutazioneEconomica.DatiInput.R
        Dim ri As Double = scenari(0).ValutazioneEconomica.DatiInput.Ri
        Dim periodo As Integer = scenari(0).ValutazioneEconomica.DatiInput.Periodo
        Dim payback As Integer = scenari(0).ValutazioneEconomica.DatiInput.Payback

        For Each s As Scenario In scenari
            With s.ValutazioneEconomica.DatiInput
                If .R <> r OrElse .Ri <> ri OrElse .Periodo <> periodo Then Return False
                If .Payback <> payback Then Return False
            End With
        Next

        Return True
    End Function

    ''' <summary>
    ''' The scenario is assigned before each call so the VAN control works on the current selection;
    ''' CalcolaVAN then calls RisultatiSpesa, while MostraVAN calls MostraSpesa.
    ''' </summary>
    Private Sub CalcolaVAN()
        On Error Resume Next

        ctrVAN.Scenario = Me.pScenarioSelezionatoDallUtente
        ctrVAN.RisultatiSpesa()

    End Sub

    Private Sub MostraVAN()
        On Error Resume Next

        ctrVAN.Scenario = Me.pScenarioSelezionatoDallUtente
        ctrVAN.MostraSpesa()

    End Sub

    ''' <summary>
    ''' Calculates the selected scenario under a fixed decree, with the intervention type set to a
    ''' first-level major renovation and Diagnosi off, then builds its Ecobonus HTML. The project's
    ''' decree and intervention type, the Diagnosi flag and the scenario's two costs are saved first
    ''' and restored afterwards. Because of On Error Resume Next, a failure during the calculation
    ''' does not skip the restore.
    ''' </summary>
    Public Sub Calcola_Ecobonus()
        On Error Resume Next

        Dim di = Me.Diagnosi
        Dim Decreto = pProgettoCorrente.Decreto
        Dim legge90 = pProgettoCorrente.TipoIntervento_Legge90

        pProgettoCorrente.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
        pProgettoCorrente.DecretoUltimoCalcolo = pProgettoCorrente.Decreto
        pProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
        Me.Diagnosi = False

        ' The costs are restored only after the HTML is built, so the Ecobonus page sees whatever
        ' values the calculation left in them, while the scenario ends with its original costs.
        Dim c1 As Double = pScenarioSelezionatoDallUtente.Costo1
        Dim c2 As Double = pScenarioSelezionatoDallUtente.Costo2

        Me.Calcola(E_COSA_CALCOLO.Scenario_selezionato, False, False)

        ' Diagnosi is restored before the HTML is generated, whereas the decree, the intervention
        ' type and the costs are restored only after it.
        Me.Diagnosi = di
        CtrRisultatiEcoBonus.HTML_CreaEcoBonus(Me.pScenarioSelezionatoDallUtente, pGUID_SCENARIO_2013, Me.GetGUID_Legge90, NomeUI)
        Me.TabControlAdvCONFRONTA.SelectedTab = TabEcoBonus

        pScenarioSelezionatoDallUtente.Costo1 = c1
        pScenarioSelezionatoDallUtente.Costo2 = c2
        pProgettoCorrente.Decreto = Decreto
        pProgettoCorrente.DecretoUltimoCalcolo = pProgettoCorrente.Decreto
        pProgettoCorrente.TipoIntervento_Legge90 = legge90
    End Sub

    ''' <summary>
    ''' Recalculates all scenarios with Diagnosi temporarily off. It then walks the top-level tree
    ''' nodes, selecting each selectable one so pScenarioSelezionatoDallUtente follows it, and
    ''' builds that scenario's Ecobonus page. Nodes that are not selectable are skipped.
    ''' </summary>
    Public Sub Calcola_Ecobonus_Tutto()
        On Error Resume Next

        Dim di = Me.Diagnosi
        Me.Diagnosi = False
        Me.Calcola_TuttoDiagnosi(False, True, False)
        Me.Diagnosi = di

        Me.Scenari_Mostra(False)
        For i = 0 To Me.AlberoCorrente.Nodes.Count - 1
            If Me.AlberoCorrente.Nodes(i).Selectable Then
                Me.AlberoCorrente.SelectedNode = Me.AlberoCorrente.Nodes(i)
                Me.Setta_ScenarioSelezionatoDallUtente(Me.AlberoCorrente.SelectedNode)
                CtrRisultatiEcoBonus.HTML_CreaEcoBonus(Me.pScenarioSelezionatoDallUtente, pGUID_SCENARIO_2013, Me.GetGUID_Legge90, NomeUI)
            End If
        Next
        ' Leaves the second node selected when there is more than one node; with a single node,
        ' the selection made in the loop stays.
        If Me.AlberoCorrente.Nodes.Count > 1 Then Me.AlberoCorrente.SelectedNode = Me.AlberoCorrente.Nodes(1)

        Me.TabControlAdvCONFRONTA.SelectedTab = TabEcoBonus

    End Sub

    ''' <summary>
    ''' Costs are stored by position before the full calculation and written back by position after
    ''' it. This relies on pScenari keeping the same order and count across Calcola_TuttoDiagnosi;
    ''' e.g. the cost pair saved at index 2 goes back to whichever scenario is at index 2
    ''' afterwards.
    ''' </summary>
    Public Sub Calcola_Ecobonus_TuttoDiagnosi()
        On Error Resume Next

        Dim costo1s As New List(Of Double)
        Dim costu2s As New List(Of Double)

        Dim di = Me.Diagnosi
        Me.Diagnosi = False

        For i = 0 To pScenari.Count - 1
            costo1s.Add(pScenari(i).Costo1)
            costu2s.Add(pScenari(i).Costo2)
        Next

        Me.Calcola_TuttoDiagnosi(False, False, True)

        For i = 0 To costo1s.Count - 1
            pScenari(i).Costo1 = costo1s(i)
            pScenari(i).Costo2 = costu2s(i)
        Next

        Me.Diagnosi = di

        Me.TabControlAdvCONFRONTA.SelectedTab = TabEcoBonus

    End Sub

    ''' <summary>
    ''' Shows the APE view only for a selected scenario found among the calculated ones and hides it
    ''' otherwise. The second argument to New_Load is True when the scenario's type is PROGETTO.
    ''' </summary>
    Private Sub MostraAPEconvenevlarix()
        On Error Resume Next

        If pScenarioSelezionatoDallUtente Is Nothing Then
            Me.CtrRisultati_APE_Convenevlarix1.Visible = False

        Else
            Dim ScenariCalcolati As Scenari = Me.InterventiCalcolati

            If ScenariCalcolati.Find(pScenarioSelezionatoDallUtente.GUID) Is Nothing Then
                Me.CtrRisultati_APE_Convenevlarix1.Visible = False
                Exit Sub
            End If

            Me.CtrRisultati_APE_Convenevlarix1.Visible = True
            Me.CtrRisultati_APE_Convenevlarix1.New_Load(pScenarioSelezionatoDallUtente.GUID, pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO)
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when a scenario is selected and is among the calculated ones; otherwise it
    ''' hides the simplified-savings control and shows the error panel. RisparmioAnalitico_Esiste
    ''' below runs the same checks on the same controls.
    ''' </summary>
    Private Function RisparmioSemplificato_Esiste() As Boolean
        On Error Resume Next

        If pScenarioSelezionatoDallUtente Is Nothing Then
            CtrRisultati_RisparmioSemplificato1.Visible = False
            PanelRisparmio_Errore.Visible = True
            Return False
        End If

        Dim ScenariCalcolati As Scenari = Me.InterventiCalcolati

        If ScenariCalcolati.Find(pScenarioSelezionatoDallUtente.GUID) Is Nothing Then
            Me.CtrRisultati_RisparmioSemplificato1.Visible = False
            PanelRisparmio_Errore.Visible = True
            Return False
        End If

        PanelRisparmio_Errore.Visible = False
        Return True
    End Function

    Private Function RisparmioAnalitico_Esiste() As Boolean
        On Error Resume Next

        If pScenarioSelezionatoDallUtente Is Nothing Then
            CtrRisultati_RisparmioSemplificato1.Visible = False
            PanelRisparmio_Errore.Visible = True
            Return False
        End If

        Dim ScenariCalcolati As Scenari = Me.InterventiCalcolati

        If ScenariCalcolati.Find(pScenarioSelezionatoDallUtente.GUID) Is Nothing Then
            Me.CtrRisultati_RisparmioSemplificato1.Visible = False
            PanelRisparmio_Errore.Visible = True
            Return False
        End If

        PanelRisparmio_Errore.Visible = False
        Return True
    End Function

    ''' <summary>
    ''' Uses the same guard as the checks above. On success it hides the error panel, loads and
    ''' shows the analytic EP view with the scenario GUID and a PROGETTO flag, and hides the
    ''' simplified view so only one of the two is visible.
    ''' </summary>
    Private Sub RisparmioAnalitico_Mostra()
        On Error Resume Next

        If pScenarioSelezionatoDallUtente Is Nothing Then
            CtrRisultati_RisparmioEP1.Visible = False
            PanelRisparmio_Errore.Visible = True
            Exit Sub
        End If

        Dim ScenariCalcolati As Scenari = Me.InterventiCalcolati

        If ScenariCalcolati.Find(pScenarioSelezionatoDallUtente.GUID) Is Nothing Then
            Me.CtrRisultati_RisparmioEP1.Visible = False
            PanelRisparmio_Errore.Visible = True
            Exit Sub
        End If

        PanelRisparmio_Errore.Visible = False
        Me.CtrRisultati_RisparmioEP1.Visible = True
        Me.CtrRisultati_RisparmioEP1.New_Load(pScenarioSelezionatoDallUtente.GUID, pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO)
        Me.CtrRisultati_RisparmioSemplificato1.Visible = False

    End Sub

    ''' <summary>
    ''' Mirrors RisparmioAnalitico_Mostra: it loads and shows the simplified view, passing the whole
    ''' scenario, and hides the analytic one.
    ''' </summary>
    Private Sub RisparmioSemplificato_Mostra()
        On Error Resume Next

        If pScenarioSelezionatoDallUtente Is Nothing Then
            CtrRisultati_RisparmioSemplificato1.Visible = False
            PanelRisparmio_Errore.Visible = True
            Exit Sub
        End If

        Dim ScenariCalcolati As Scenari = Me.InterventiCalcolati

        If ScenariCalcolati.Find(pScenarioSelezionatoDallUtente.GUID) Is Nothing Then
            Me.CtrRisultati_RisparmioSemplificato1.Visible = False
            Me.PanelRisparmio_Errore.Visible = True
            Exit Sub
        End If

        PanelRisparmio_Errore.Visible = False
        Me.CtrRisultati_RisparmioSemplificato1.Visible = True
        Me.CtrRisultati_RisparmioSemplificato1.New_Load(pScenarioSelezionatoDallUtente)
        Me.CtrRisultati_RisparmioEP1.Visible = False

    End Sub

    ''' <summary>
    ''' Loads the simplified-savings control with the scenario so its Delta dictionaries are filled.
    ''' It then copies them into a new RisparmioSemplificato dictionary on the scenario, replacing
    ''' any earlier one. A Nothing scenario exits without changes.
    ''' </summary>
    Private Sub RisparmioSemplificato_Calcola(ByRef scenario As Scenario)
        On Error Resume Next

        If scenario Is Nothing Then Exit Sub

        CtrRisultati_RisparmioSemplificato1.New_Load(scenario)
        scenario.RisparmioSemplificato = New Dictionary(Of String, Single())
        With CtrRisultati_RisparmioSemplificato1
            ' Each key of DeltaOpache gets a six-value array in fixed order: DeltaOpache,
            ' DeltaSerramenti, DeltaQh_IMP, DeltaSchermature, DeltaChiusure, DeltaSol. The other
            ' five dictionaries are looked up with the same key, so each must contain every key of
            ' DeltaOpache.
            For Each cl In .DeltaOpache.Keys
                scenario.RisparmioSemplificato.Add(cl, {.DeltaOpache(cl), .DeltaSerramenti(cl), .DeltaQh_IMP(cl), .DeltaSchermature(cl), .DeltaChiusure(cl), .DeltaSol(cl)})
            Next
        End With

    End Sub

    Private Sub frmInterventi_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Resize_Pannello_Errori_Riscontrati()
    End Sub

    ''' <summary>
    ''' Finds which element to open from the selected scenario and replacement indexes, then runs
    ''' TERMOLOG.Computi.exe and waits for it to exit. A valid replacement index uses that
    ''' replacement's GUID and text. A replacement index of -9999 with a valid scenario uses the
    ''' scenario's own GUID and description, provided the type condition holds. Any other
    ''' combination exits.
    ''' </summary>
    Private Sub ctrBrowserComputo_click() Handles ctrBrowserComputo.doppioClick
        On Error Resume Next

        Dim GUID_EDIFICIO As String = String.Empty
        Dim TestoSostituzione As String = String.Empty
        Dim indexScenario As Integer = Scenario_GetID()
        Dim indexSostituzione As Integer = Scenario_GetID_Sostituzione()


        If indexSostituzione >= 0 And indexScenario >= 0 Then
            GUID_EDIFICIO = pScenari(indexScenario).Sostituzioni(indexSostituzione).GUID
            TestoSostituzione = pScenari(indexScenario).Sostituzioni(indexSostituzione).TestoSostituzione
        ElseIf indexSostituzione = -9999 And indexScenario >= 0 Then
            If pScenari(indexScenario).TipoDiIntervento <> Scenario.E_TIPO_REN.REN2 OrElse Not pScenari(indexScenario).TipoDiIntervento = Scenario.E_TIPO_REN.REN1 Then
                GUID_EDIFICIO = pScenari(indexScenario).GUID
                TestoSostituzione = pScenari(indexScenario).Descrizione
            End If
        Else
            Exit Sub
        End If


        ' An empty GUID, for instance when the type condition in the -9999 branch does not hold,
        ' stops here before the wait cursor is set.
        If GUID_EDIFICIO.Trim = "" Then Exit Sub

        Me.UseWaitCursor = True

        Dim BaseURL As String = HelperLogin.dammiBaseURL()


        Dim ProcessTERMOLOG As New Process

        Dim forzaLogoutBoolean As Boolean = False
        ' Each pass starts the program and waits for it. Exit code 0 refreshes the computo view;
        ' -4 sets the force-logout flag so the next pass sends "1" as the last argument; any other
        ' code ends the loop. Example: a first run with "0" returns -4, a second run with "1"
        ' returns 0, so the computo is shown and the loop ends. The same Process object is reused
        ' for every start.
        Do
            ProcessTERMOLOG.StartInfo.FileName = IO.Path.Combine(Strumenti.Programma.Folder_Eseguibile, "TERMOLOG.Computi.exe")
            ' Every argument is wrapped in double quotes so paths and descriptions with spaces
            ' stay single arguments; the second argument joins the scenario description and the
            ' replacement text with a pipe.
            ProcessTERMOLOG.StartInfo.Arguments = """" & Strumenti.Programma.PathRelXCorrente & """ """ & pScenari(indexScenario).Descrizione & "|" & TestoSostituzione & """ """ & folderTemp & """ """ & GUID_EDIFICIO & """ """ & Strumenti.Programma.Folder_Cache & """ """" """ & BaseURL & """ """" ""0"" """ & IIf(forzaLogoutBoolean, "1", "0") & """"c
            ProcessTERMOLOG.Start()

            ' WaitForExit runs on the UI thread, so the control does not respond until the
            ' external program closes.
            ProcessTERMOLOG.WaitForExit()
            Me.UseWaitCursor = False

            If ProcessTERMOLOG.ExitCode = 0 Then
                Me.mostraComputo()
                forzaLogoutBoolean = False
            Else
                If ProcessTERMOLOG.ExitCode = -4 Then
                    'non sono riuscito ad accedere, riprovo con logout
                    forzaLogoutBoolean = True
                Else
                    'ho intercettato qualche errore, esco
                End If
            End If

        Loop While ProcessTERMOLOG.ExitCode = -4
    End Sub

    Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles btnComprimiTutto.Click
        Me.AlberoCorrente.CollapseAll()
    End Sub

    ''' <summary>
    ''' Toggles the selected node's subtree: a collapsed node is expanded with all its descendants,
    ''' an expanded one is collapsed with all of them, and in both cases the node is scrolled into
    ''' view. Does nothing when no node is selected.
    ''' </summary>
    Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezione.Click
        If AlberoCorrente.SelectedNode Is Nothing Then Exit Sub
        If Not AlberoCorrente.SelectedNode.Expanded Then
            'prima espando tutto
            AlberoCorrente.SelectedNode.ExpandAll()
            'poi scollo al "padre"
            AlberoCorrente.SelectedNode.EnsureVisible()
        Else
            'comprimo tutto
            AlberoCorrente.SelectedNode.CollapseAll()
            'poi scollo al "padre"
            AlberoCorrente.SelectedNode.EnsureVisible()
        End If

    End Sub

    Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles btnEspandiTutto.Click
        Me.AlberoCorrente.ExpandAll()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Shows or hides the first panel of the split container, switching from whichever state it
        ' is in now.
        Me.SplitContainer1.Panel1Collapsed = Not Me.SplitContainer1.Panel1Collapsed


    End Sub

    ''' <summary>
    ''' Adds a scenario with unassigned type and no replacement type, then rebuilds the main results
    ''' page from the full pScenari list so the new scenario appears.
    ''' </summary>
    Private Sub CtrRisultatiConfronta1_NuovoScenario() Handles CtrRisultatiConfronta1.NuovoScenario
        Me.Scenari_NuovoScenario(Scenario.E_TIPO_REN.NONASSEGNATO, Sostituzione.E_TIPO_SOSTITUZIONES.NESSUNO)
        CtrRisultatiConfronta1.HTML_CreaPrincipale(pScenari)
    End Sub

    Private Sub CtrRisultati15459_NuovoScenario() Handles CtrRisultati15459.NuovoScenario
        Me.Val15459_Nuovo()
    End Sub
    ''' <summary>
    ''' The index raised by a result page is used directly as a position in pScenari. The selected
    ''' scenario is set, the tree selection is synced through its GUID, and then the calculation
    ''' runs. The 15459 and Ecobonus handlers below follow the same pattern.
    ''' </summary>
    Private Sub CtrRisultatiConfronta1_CalcolaScenario(indexScenario As Integer) Handles CtrRisultatiConfronta1.CalcolaScenario
        pScenarioSelezionatoDallUtente = pScenari.Item(indexScenario)
        Me.Setta_ScenarioSelezionatoDallUtente(pScenarioSelezionatoDallUtente.GUID)
        Me.Calcola(E_COSA_CALCOLO.Scenario_selezionato, True, False)
    End Sub

    Private Sub CtrRisultati15459_CalcolaScenario(indexScenario As Integer) Handles CtrRisultati15459.CalcolaScenario
        pScenarioSelezionatoDallUtente = pScenari.Item(indexScenario)
        Me.Setta_ScenarioSelezionatoDallUtente(pScenarioSelezionatoDallUtente.GUID)
        ' PerformClick runs the handlers attached to btnCalcola, as if the user had clicked the
        ' button.
        btnCalcola.PerformClick()
    End Sub

    Private Sub CtrRisultatiEcoBonus_CalcolaScenario(indexScenario As Integer) Handles CtrRisultatiEcoBonus.CalcolaScenario
        pScenarioSelezionatoDallUtente = pScenari.Item(indexScenario)
        Me.Setta_ScenarioSelezionatoDallUtente(pScenarioSelezionatoDallUtente.GUID)
        Me.Calcola_Ecobonus()
    End Sub
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewErrori.SelectedIndexChanged
        On Error Resume Next
        ' Column index 3 of the selected row holds a detail text; it is shown in TextBox1 when not
        ' empty, and the box is hidden otherwise.
        If Me.ListViewErrori.SelectedItems(0).SubItems(3).Text <> "" Then
            Me.TextBox1.Text = Me.ListViewErrori.SelectedItems(0).SubItems(3).Text
            Me.TextBox1.Visible = True
        Else
            Me.TextBox1.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Any non-empty Tag on the combo makes this handler do nothing, and an empty combo is ignored
    ''' too. Scenarios are saved before the unit changes, so changes made on the previous unit are
    ''' written before the reload.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next
        If Me.cmbUI.Tag <> "" Then Exit Sub
        If Me.cmbUI.Items.Count = 0 Then Exit Sub

        Me.SalvaScenari(False, True)
        ' An index below the unit count selects that unit; any higher index selects the whole
        ' building. Example: with 3 units, index 3 selects pEdificio.GUID.
        If Me.cmbUI.SelectedIndex < pEdificio.UnitàImmobiliari.Count Then
            pGUID = pEdificio.UnitàImmobiliari.Item(Me.cmbUI.SelectedIndex).GUID
        Else
            pGUID = pEdificio.GUID
        End If
        ' Reloads the control for the new selection; the Diagnosi flag is then copied to the
        ' comparison control before it shows the comparison for the selected GUID.
        Me.New_Load(Me.GUID_Selezionata, pEdificio, pProgettoCorrente, pFoldertemp, False)
        'imposto la diagnosi anche sul controllo confronta
        Me.CtrConfrontaConfronta1.Diagnosi = Me.Diagnosi
        Me.CtrConfrontaConfronta1.MostraConfronta(Me.GUID_Selezionata)
    End Sub

    ''' <summary>
    ''' Sets the shared selected scenario first, because the computo and all three result views that
    ''' follow read pScenarioSelezionatoDallUtente.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        'imposto e mostro lo scenario selezionato se presente una sola selezione
        Setta_ScenarioSelezionatoDallUtente(e.Node)

        'mostro il computo
        mostraComputo()

        'mostro il risultato finale se lo scenario è valido
        CtrRisultatiConfronta1.MostraScenario(pScenarioSelezionatoDallUtente)

        'mostro il risultato 15459 se il calcolo è presente
        CtrRisultati15459.MostraScenario(pScenarioSelezionatoDallUtente)

        'mostro il risultato Ecobonus se il calcolo è presente
        CtrRisultatiEcoBonus.MostraScenario(pScenarioSelezionatoDallUtente)

    End Sub

    ''' <summary>
    ''' Shared by both trees. Expansions started from code are ignored, so only user actions change
    ''' the stored state; each node's Tag holds its scenario's index in pScenari.
    ''' </summary>
    Private Sub AdvTree1_BeforeExpand(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeExpand, AdvTree2.BeforeExpand
        On Error Resume Next

        If e.Action = eTreeAction.Code Then Exit Sub
        Dim index As Integer = e.Node.Tag
        'indico che lo scenario è selezionato
        pScenari(index).Aperto = True
        pScenari(index).Espanso = 1
    End Sub

    ''' <summary>
    ''' This records the collapse only for keyboard and mouse actions, whereas
    ''' AdvTree2_BeforeCollapse ignores only actions started from code.
    ''' </summary>
    Private Sub AdvTree1_BeforeCollapse(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeCollapse
        If e.Action = eTreeAction.Keyboard OrElse e.Action = eTreeAction.Mouse Then
            Dim index As Integer = e.Node.Tag
            'indico che lo scenario è selezionato
            pScenari(index).Aperto = False
            pScenari(index).Espanso = 2
        End If
    End Sub

    ''' <summary>
    ''' A scenario precalculated for VAN opens the 15459 editor; any other selection, including
    ''' none, goes to ModificaElementoSelezionato. Advtree2_NodeDoubleClick applies the same rule.
    ''' </summary>
    Private Sub AdvTree1_NodeDoubleClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick
        On Error Resume Next
        If pScenarioSelezionatoDallUtente IsNot Nothing AndAlso pScenarioSelezionatoDallUtente.PrecalcolatoPerVAN Then
            Val15459_Modifica()
        Else
            ModificaElementoSelezionato()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as AdvTree1_AfterNodeSelect but skips the computo refresh and also
    ''' shows the VAN results.
    ''' </summary>
    Private Sub Advtree2_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree2.AfterNodeSelect
        On Error Resume Next

        'imposto e mostro lo scenario selezionato se presente una sola selezione
        Setta_ScenarioSelezionatoDallUtente(e.Node)

        'mostro il risultato finale se lo scenario è valido
        CtrRisultatiConfronta1.MostraScenario(pScenarioSelezionatoDallUtente)

        'mostro il risultato 15459 se il calcolo è presente
        CtrRisultati15459.MostraScenario(pScenarioSelezionatoDallUtente)

        'mostro il risultato Ecobonus se il calcolo è presente
        CtrRisultatiEcoBonus.MostraScenario(pScenarioSelezionatoDallUtente)

        'mostro il risultato VAN se il calcolo è presente

        MostraVAN()

    End Sub

    Private Sub AdvTree2_BeforeCollapse(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles AdvTree2.BeforeCollapse
        If e.Action = eTreeAction.Code Then Exit Sub
        Dim index As Integer = e.Node.Tag
        'indico che lo scenario è selezionato
        pScenari(index).Aperto = False
        pScenari(index).Espanso = 2
    End Sub

    Private Sub Advtree2_NodeDoubleClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree2.NodeDoubleClick
        On Error Resume Next
        If pScenarioSelezionatoDallUtente IsNot Nothing AndAlso pScenarioSelezionatoDallUtente.PrecalcolatoPerVAN Then
            Val15459_Modifica()
        Else
            ModificaElementoSelezionato()
        End If
    End Sub

    ''' <summary>
    ''' Switching to the first tab does nothing here. For any other tab, if the single-scenario
    ''' combo has items but no selection, it takes AdvTree1's selected index and the commit handler
    ''' is called directly with Nothing arguments so its logic runs for that selection. The combo is
    ''' enabled only while AdvTree1 has nodes.
    ''' </summary>
    Private Sub TabControlAdvCONFRONTA_SelectedIndexChanging(sender As Object, args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs) Handles TabControlAdvCONFRONTA.SelectedIndexChanging
        On Error Resume Next

        If args.NewSelectedIndex = 0 Then Exit Sub

        If cmbMostraUnoScenario.SelectedIndex = -1 AndAlso cmbMostraUnoScenario.Items.Count > 0 Then
            cmbMostraUnoScenario.SelectedIndex = Me.AdvTree1.SelectedIndex
            Me.cmbMostraUnoScenario_SelectionChangeCommitted(Nothing, Nothing)
        End If
        cmbMostraUnoScenario.Enabled = Me.AdvTree1.Nodes.Count > 0

    End Sub

End Class
