' Runs the energy calculation on the scenario-comparison tab and deletes scenarios or single
' interventions from the scenario tree. Calcola checks licences and optionally runs the
' hourly-engine setup dialog. It then prepares each level's structures, calculates the selected
' scenario or the cumulative one, and saves it. Finally it rebuilds the tree and picks the errors
' or results tab from the stored calculation problems. Tree node Tags carry indices: a
' non-negative Tag is a scenario's index in pScenari, and a negative Tag on a child node is minus
' one more than the intervention index. Deletion decodes Tags through the two GetID functions,
' renumbers the remaining Tags and calls AggiornaScenariInsieme. That call rebuilds
' collective-designer scenarios from their mother scenarios.
Imports DevComponents.AdvTree
Imports LibraryEvidenzia
Imports System.IO
Imports TERMOLOG.Strumenti

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

#Region "PROPRIETA'"

#Region "COMPONENTI"


#End Region

#Region "PROPRIO"

#End Region

#End Region


#Region "PROPRIETA'"

    Public Sub Calcola(ByVal cosaCalcolo As E_COSA_CALCOLO, Optional ByVal mostraRisultati As Boolean = True, Optional ByVal _normalizza As Boolean = False)

        ' With Resume Next, a failing statement is skipped and the method goes on. Every Exit Sub
        ' comes before autosave is inhibited, so once inhibited, the call that re-enables it at
        ' the end is always reached.
        On Error Resume Next
        ' The flag is kept on the control and read later by the HTML comparison calls.
        Normalizza = _normalizza


        ' Hourly dynamic projects in DEMO mode or without the dynamic-engine licence may go on
        ' only when the project passes the example-file check. That check is given the zone count,
        ' the building GUID, the first unit's GUID and the first zone's GUID.
        If pProgettoCorrente.IsDinamicoOrario Then
            If Programma.VersioneDEMO OrElse Not AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) Then
                If Not Programma.CheckFileFileEsempioDiagnosiDinamica(Programma.PathRelXCorrente, pProgettoCorrente.IstanzaProprieta.gb_numZone, pEdificio.GUID, pEdificio.UnitàImmobiliari(0).GUID, pProgettoCorrente.IstanzaProprieta.gb_Zone(1).GUIDZona) Then
                    Programma.MessaggioMotoreOrarioDEMO()
                    Exit Sub
                End If
            End If
        Else
            ' Diagnosis mode skips the licence checks. Otherwise the certifier or the designer
            ' module is checked, depending on whether the program runs in certification-only mode.
            Dim Abilitato As Boolean = Diagnosi
            If Not Abilitato Then
                If Archivi.ClGlobal.prog.SoloCERTIFICAZIONE Then
                    If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Certificatore, True) Then
                        Abilitato = AbilitazioneCache.Cache.AbilitatoCertificatore(True)
                    End If
                Else
                    If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Progettista, True) Then
                        Abilitato = AbilitazioneCache.Cache.AbilitatoProgettista(True)
                    End If
                End If
            End If
            If Not Abilitato Then Exit Sub
        End If

        ' The hourly engine is created only once and reused on later calls. It gets the
        ' municipality's coordinates and time zone before the pre-calculation dialog opens, and
        ' cancelling that dialog aborts before anything has been changed.
        If pProgettoCorrente.isDinamico Then

            Dim FMO = New frmMotoreOrario_PreCalcolo

            If MotoreOrario Is Nothing Then
                MotoreOrario = Archivi.ClGlobal.getMotoreH(pFoldertemp)
            End If

            FMO.MotoreOrario = MotoreOrario

            FMO.MotoreOrario.latitudine = pProgettoCorrente.istanzaComune.Latitudine_sessagesimale
            FMO.MotoreOrario.Longitudine = pProgettoCorrente.istanzaComune.Longitudine_sessagesimale
            FMO.MotoreOrario.TimeZone = pProgettoCorrente.istanzaComune.TimeZone

            If Not FMO.ShowDialog(Me) = DialogResult.OK Then Exit Sub

        End If

        ' A single-scenario run needs a selected scenario, and a scenario marked as precalculated
        ' for VAN is left untouched.
        If cosaCalcolo = E_COSA_CALCOLO.Scenario_selezionato Then
            If Not UtenteHaSelezionatoUnoScenario(True) Then Exit Sub
            If pScenarioSelezionatoDallUtente.PrecalcolatoPerVAN Then Exit Sub
        End If

        formTrm.IO_AutoSave_InibisciTemporaneo(True)

        Dim TemporaneamenteInvisibile As Boolean

        ' The panel's visibility is saved here and restored after the calculation, while the step
        ' progress takes its place.
        TemporaneamenteInvisibile = PanelGUID_UI_EI.Visible
        PanelGUID_UI_EI.Visible = False
        StepProgress.Visible = True
        StepProgress.StepVisibile = True

        ' Lets the progress control paint before the long synchronous work below.
        System.Windows.Forms.Application.DoEvents()

        ' For each level, builds the structure dictionaries (passing the automatic
        ' overhanging-roof projections) and the building point cloud that the calculation uses.
        For iLivello = 0 To pEdificio.Livelli.Count - 1
            pEdificio.Livelli(iLivello).Strutture.CreaDizionari(pEdificio.AggettiAutomatici_CopertureAggettanti)
            pEdificio.GetNuvolaPuntiEdificio(iLivello)
            '****QUA VA PREPARATO IL DIZIONARIO ED I TRAVI
        Next

        For iLivello = 0 To pEdificio.Livelli.Count - 1
            '****QUA VA PREPARATO IL DIZIONARIO ED I TRAVI
            pEdificio.Livelli(iLivello).Strutture.CreaDizionari(pEdificio.AggettiAutomatici_CopertureAggettanti)
            pEdificio.GetNuvolaPuntiEdificio(iLivello)
        Next

        ' In diagnosis mode this event and FineCalcoloDiagnosi bracket the calculation for
        ' listeners.
        If Diagnosi Then RaiseEvent InizioCalcoloDiagnosi(Me, EventArgs.Empty)

        Select Case cosaCalcolo
            Case E_COSA_CALCOLO.Scenario_selezionato

                Calcola_SingoloScenario("", True, False)

                ' The scenario's existing file is deleted so that Salva writes it from scratch.
                Dim NomeFile As String = pScenarioSelezionatoDallUtente.dammiNomeFile
                If File.Exists(NomeFile) Then File.Delete(NomeFile)

                pScenarioSelezionatoDallUtente.Salva()

                ' The results HTML compares the scenario with the 2013 scenario and with the
                ' Legge90 reference chosen by GetGUID_Legge90 for the current unit selection.
                If mostraRisultati Then CtrRisultatiConfronta1.HTML_CreaConfronto_2013_Legge90(pScenarioSelezionatoDallUtente, pGUID_SCENARIO_2013, GetGUID_Legge90(), NomeUI, pProgettoCorrente.IsLombardia, Diagnosi, Normalizza)

            ' Stale comparison images for the current Legge90 GUID and the QR charts are deleted,
            ' so that the results regenerate them.
            Case E_COSA_CALCOLO.Tutti_gli_scenari_Legge90

                Dim NomeFile As String
                NomeFile = Path.Combine(pFoldertemp, "cfr1_" & GetGUID_Legge90() & ".png")
                If File.Exists(NomeFile) Then File.Delete(NomeFile)

                NomeFile = Path.Combine(pFoldertemp, "cfr2_" & GetGUID_Legge90() & ".png")
                If File.Exists(NomeFile) Then File.Delete(NomeFile)

                NomeFile = Path.Combine(pFoldertemp, "graficiqr.jpg")
                If File.Exists(NomeFile) Then File.Delete(NomeFile)

                NomeFile = Path.Combine(pFoldertemp, "graficiqr_nren.jpg")
                If File.Exists(NomeFile) Then File.Delete(NomeFile)

                ' After the cumulative scenario is built and the tree redrawn, the last top-level
                ' node is selected and made the user-selected scenario.
                Scenari_CreaScenarioCumulativo(False)
                Scenari_Mostra(False)

                Dim N As Node = AlberoCorrente.Nodes(AlberoCorrente.Nodes.Count - 1)
                AlberoCorrente.SelectedNode = N
                Setta_ScenarioSelezionatoDallUtente(N)

                pScenarioSelezionatoDallUtente.Salva()

                ' Only when that scenario is flagged to include APE90 and has at least one
                ' intervention is it calculated, saved and shown. With And, both conditions are
                ' always evaluated.
                If pScenarioSelezionatoDallUtente.ScenarioScelto192_IncludiAPE90 And pScenarioSelezionatoDallUtente.Sostituzioni.Count > 0 Then
                    Calcola_SingoloScenario("", True, False)
                    NomeFile = pScenarioSelezionatoDallUtente.dammiNomeFile
                    If File.Exists(NomeFile) Then File.Delete(NomeFile)

                    pScenarioSelezionatoDallUtente.Salva()

                    If mostraRisultati Then CtrRisultatiConfronta1.HTML_CreaConfronto_2013_Legge90(pScenarioSelezionatoDallUtente, pGUID_SCENARIO_2013, GetGUID_Legge90(), NomeUI, pProgettoCorrente.IsLombardia, Diagnosi, Normalizza)

                End If

        End Select


        If Diagnosi Then RaiseEvent FineCalcoloDiagnosi(Me, EventArgs.Empty)
        SetTitoliTab(pScenarioSelezionatoDallUtente)


        ' Scenari_Mostra rebuilds the tree, so the selected node is found again afterwards by
        ' name.
        Dim nodename As String = AlberoCorrente.SelectedNode.Name
        ' When a non-collective scenario has been recalculated, the collective-designer scenarios
        ' are refreshed from their mother scenarios.
        If pScenarioSelezionatoDallUtente.TipoDiIntervento <> Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO _
            AndAlso pScenarioSelezionatoDallUtente.TipoDiIntervento <> Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA Then
            AggiornaScenariInsieme()
        End If

        Scenari_Mostra(False)
        AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(nodename)
        AlberoCorrente.SelectedNode.EnsureVisible()

        ' Calculation problems saved for GUID_Selezionata decide the outcome. Severe errors show
        ' the error list, a message and tab 2. Otherwise the errors are hidden, the results tab 1
        ' is shown and the problems XML is deleted.
        Dim GCC As New clGestioneProblematicheCalcolo
        GCC.CaricaDaXML(pFoldertemp, GUID_Selezionata, True)

        If Not GCC Is Nothing AndAlso GCC.HaErroriGraviDiCalcolo Then
            MostraNascondiERRORI(True)
            Calcolo_CaricaProblematicheCalcolo_in_ListView(GCC, GUID_Selezionata)
            MsgBox(My.Resources.Resources.Ci_sono_degli_errori_nello_sce, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

            TabControlAdvCONFRONTA.SelectedIndex = 2
        Else
            MostraNascondiERRORI(False)
            TabControlAdvCONFRONTA.SelectedIndex = 1
            GCC.CancellaXML(pFoldertemp, GUID_Selezionata, True)
        End If
        GCC = Nothing

        PanelGUID_UI_EI.Visible = TemporaneamenteInvisibile

        StepProgress.Visible = False
        ' Marks the comparison as calculated once the whole sequence has run.
        Calcolato = True

        formTrm.IO_AutoSave_InibisciTemporaneo(False)

    End Sub


#End Region

    ''' <summary>
    ''' Picks the GUID used as the Legge90 reference from the unit combo. With centralised heating,
    ''' the last combo item or a single-unit building gives the building GUID, and any other index
    ''' gives that unit. Without it, an index inside the unit count gives that unit and any later
    ''' index gives the building. Example: 3 units, not centralised, index 1 gives unit 1 and index
    ''' 3 gives the building.
    ''' </summary>
    Public Function GetGUID_Legge90() As String


        On Error Resume Next
        If pEdificio.CENTRALIZZATO_Riscaldamento Then
            If cmbUI.SelectedIndex = cmbUI.Items.Count - 1 Then
                'Edificio
                Return pEdificio.GUID
            Else
                If pEdificio.UnitàImmobiliari.Count = 1 Then
                    Return pEdificio.GUID
                Else
                    'UI
                    Return pEdificio.UnitàImmobiliari(cmbUI.SelectedIndex).GUID
                End If
            End If
        Else
            If cmbUI.SelectedIndex < pEdificio.UnitàImmobiliari.Count Then
                Return pEdificio.UnitàImmobiliari(cmbUI.SelectedIndex).GUID
            Else
                Return pEdificio.GUID
            End If

        End If

    End Function


    ''' <summary>
    ''' Deletes the selected scenario or intervention; with chiedi False no confirmation is asked.
    ''' An intervention index of -9999 with a scenario index of 0 or more means a scenario node is
    ''' selected.
    ''' </summary>
    Sub Scenari_Elimina(Optional chiedi As Boolean = True)

        On Error Resume Next

        Dim ID As Integer = Scenario_GetID()
        Dim ID_sostituzione As Integer = Scenario_GetID_Sostituzione()

        If ID_sostituzione = -9999 And ID >= 0 Then

            'elimino Scenario

            Dim msg As String

            ' In non-diagnosis mode, a scenario that includes APE90 gets a different confirmation
            ' text.
            If (Not Diagnosi) AndAlso pScenari(ID).ScenarioScelto192_IncludiAPE90 Then
                msg = My.Resources.Lo_scenario_selezionato_risult
            Else
                msg = My.Resources.Elimino_lo_scenario_selezionat
            End If

            If Not chiedi OrElse MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then

                'elimino gli html e le immagini degli scenari 
                Elimina_HtmlImmaginiRisultati(pScenarioSelezionatoDallUtente.GUID)
                '********************************



                If pScenari(ID).TipoDiIntervento <> Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO _
                And pScenari(ID).TipoDiIntervento <> Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA Then _
                        pScenari(ID).Remove_Sostituzioni_Con_File_accessori(pEdificio)


                ' Removing the scenario shifts later scenarios down one index, hence the Tag
                ' renumbering below. Example: deleting ID 2 from Tags 0..4 turns 3 and 4 into 2
                ' and 3. Child Tags are negative and are left as they are.
                pScenari.Remove(pScenari(ID))

                ' Collective-designer scenarios are rebuilt; interventions whose mother was this
                ' scenario drop out, because Find no longer returns it.
                AggiornaScenariInsieme()

                'TOLGO L'ELEMENTO DALL'ALBERO
                Dim ParentePrec As Node = AlberoCorrente.SelectedNode.PrevNode
                ' Neighbours are read before Remove unlinks the node. The next sibling is
                ' preferred, and the previous one is used when deleting the last node.
                Dim ParenteSucc As Node = AlberoCorrente.SelectedNode.NextNode

                AlberoCorrente.SelectedNode.Remove()

                For i = 0 To AlberoCorrente.Nodes.Count - 1
                    If AlberoCorrente.Nodes(i).Tag > ID Then AlberoCorrente.Nodes(i).Tag = CInt(AlberoCorrente.Nodes(i).Tag) - 1
                Next

                If Not ParenteSucc Is Nothing Then
                    AlberoCorrente.SelectedNode = ParenteSucc
                Else
                    AlberoCorrente.SelectedNode = ParentePrec
                End If


            End If

        ElseIf ID_sostituzione >= 0 And ID >= 0 Then
            ' A selected intervention has its type-specific accessory data removed first.
            ' Relamping and solar-greenhouse removal have no such step.
            If Not chiedi OrElse MsgBox(My.Resources.Elimino_l_intervento_seleziona, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then

                Select Case pScenari(ID).Sostituzioni(ID_sostituzione).Tipo

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        Archivi.Certificazione.Sostituzione.RemoveAccessori_SostituzioneGeneratori_2013(pFoldertemp, pScenari(ID).Sostituzioni(ID_sostituzione), pEdificio)

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        Archivi.Certificazione.Sostituzione.RemoveAccessori_InstallazioneSolareTermicoFotovoltaico_2013(pFoldertemp, pScenari(ID).Sostituzioni(ID_sostituzione), pEdificio)

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                        Archivi.Certificazione.Sostituzione.RemoveAccessori_InstallazioneValvole(pScenari(ID).Sostituzioni(ID_sostituzione).fileValvoleRegolazione)

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                        Archivi.Certificazione.Sostituzione.RemoveAccessori_VentilazioneMeccanica(pFoldertemp, pScenari(ID).Sostituzioni(ID_sostituzione).GUID)

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.Scheduling
                        Archivi.Certificazione.Sostituzione.RemoveAccessori_Scheduling(pFoldertemp, pScenari(ID).GUID, pScenari(ID).Sostituzioni(ID_sostituzione).GUID)

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        Archivi.Certificazione.Sostituzione.RemoveAccessori_SostituzioneUTA(pScenari(ID).Sostituzioni(ID_sostituzione), pEdificio)

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI


                End Select


                'elimino gli html e le immagini degli scenari 
                Elimina_HtmlImmaginiRisultati(pScenarioSelezionatoDallUtente.GUID)
                '********************************
                pScenari(ID).Sostituzioni.Remove(pScenari(ID).Sostituzioni(ID_sostituzione))

                ' Collective-designer scenarios are refreshed, so copies of the removed
                ' intervention disappear from them too.
                AggiornaScenariInsieme()

                Dim ParentePrec As DevComponents.AdvTree.Node = AlberoCorrente.SelectedNode.PrevNode
                Dim ParenteSucc As DevComponents.AdvTree.Node = AlberoCorrente.SelectedNode.NextNode

                AlberoCorrente.SelectedNode.Remove()

                If Not ParenteSucc Is Nothing Then
                    AlberoCorrente.SelectedNode = ParenteSucc
                Else
                    AlberoCorrente.SelectedNode = ParentePrec
                End If

            End If
        Else
            ' Reached when nothing usable is selected, including the -9999 returned for no
            ' selection.
            MsgBox(My.Resources.Seleziona_uno_scenario_o_un_in, MsgBoxStyle.Information, My.Resources.Attenzione)

        End If

    End Sub


    ''' <summary>
    ''' For each collective-designer scenario, collects the distinct mother GUIDs of its
    ''' interventions and empties it, setting its extra cost to zero. It then copies back every
    ''' intervention of each mother still in pScenari and adds up the mothers' extra costs. Example:
    ''' mothers A, A, B, where A has 2 interventions and cost 100 and B has 1 and cost 50, gives 3
    ''' copies and cost 150. A mother with no interventions leaves no copy, so it is not found again
    ''' on the next refresh.
    ''' </summary>
    Private Sub AggiornaScenariInsieme()

        On Error Resume Next

        Dim GUID_Sc_Madri As New List(Of String)
        Dim ScenarioElaborato As Archivi.Certificazione.Scenario

        For i = 0 To pScenari.Count - 1

            GUID_Sc_Madri.Clear()

            If pScenari(i).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA Then
                For Each s In pScenari(i).Sostituzioni
                    If Not GUID_Sc_Madri.Contains(s.GUID_Madre) Then
                        GUID_Sc_Madri.Add(s.GUID_Madre)
                    End If
                Next
                pScenari(i).Sostituzioni.Clear()
                pScenari(i).costoAggiuntivoScenario = 0

                For Each GUID_Sc_Madre In GUID_Sc_Madri
                    ScenarioElaborato = Nothing
                    ScenarioElaborato = pScenari.Find(GUID_Sc_Madre)
                    If Not ScenarioElaborato Is Nothing Then


                        For Each sostituzione In ScenarioElaborato.Sostituzioni
                            ' Each collective scenario gets its own clone. Resetting GUID_Madre
                            ' keeps the link used by the next refresh.
                            Dim S_DUPLICATA As Archivi.Certificazione.Sostituzione = sostituzione.Clone
                            S_DUPLICATA.GUID_Madre = ScenarioElaborato.GUID
                            pScenari(i).Sostituzioni.Add(S_DUPLICATA)
                        Next

                        pScenari(i).costoAggiuntivoScenario += ScenarioElaborato.costoAggiuntivoScenario


                    End If
                Next

            End If
        Next
    End Sub

    ''' <summary>
    ''' Decodes the selected node's Tag into a scenario index; -9999 when nothing is selected. For
    ''' an intervention node the parent's Tag is used: child Tag -3 under parent Tag 2 gives
    ''' scenario 2.
    ''' </summary>
    Private Function Scenario_GetID() As Integer
        On Error Resume Next

        If AlberoCorrente.SelectedNode Is Nothing Then Return -9999

        Dim Scenario_ID As Integer
        Dim Sostituzione_ID As Integer

        If AlberoCorrente.SelectedNode.Tag < 0 Then
            Scenario_ID = Math.Abs(AlberoCorrente.SelectedNode.Parent.Tag)
            Sostituzione_ID = Math.Abs(AlberoCorrente.SelectedNode.Tag) - 1
        Else
            Scenario_ID = Math.Abs(AlberoCorrente.SelectedNode.Tag)
            Sostituzione_ID = -9999
        End If

        Return Scenario_ID

    End Function

    ''' <summary>
    ''' Same decoding as Scenario_GetID, but returns the intervention index. Child Tag -3 gives 2,
    ''' and a scenario node or no selection gives -9999.
    ''' </summary>
    Private Function Scenario_GetID_Sostituzione() As Integer
        On Error Resume Next

        If AlberoCorrente.SelectedNode Is Nothing Then Return -9999

        Dim Scenario_ID As Integer
        Dim Sostituzione_ID As Integer

        If AlberoCorrente.SelectedNode.Tag < 0 Then
            Scenario_ID = Math.Abs(AlberoCorrente.SelectedNode.Parent.Tag)
            Sostituzione_ID = Math.Abs(AlberoCorrente.SelectedNode.Tag) - 1
            Return Sostituzione_ID
        Else
            Scenario_ID = Math.Abs(AlberoCorrente.SelectedNode.Tag)
            Sostituzione_ID = -9999
            Return Sostituzione_ID
        End If

    End Function




End Class
