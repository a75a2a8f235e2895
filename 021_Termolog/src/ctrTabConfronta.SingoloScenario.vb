' Runs the comparison calculation for the single scenario the user picked. CheckScenario marks
' each structure substitution valid or invalid by looking up its before and after structures in
' the project. Calcola_SingoloScenario drives the whole run: it applies the scenario's
' substitutions and costs, computes the post-intervention case under the project's calculation
' regime, then computes the current state, copying each result file to the comparison and Ecobonus
' controls. Both methods work on form-level state such as pScenarioSelezionatoDallUtente, pGUID,
' RicalcolaSDF and Calcolato. Zone and local volumes are saved to temp files before the
' substitutions and restored after the post-intervention calculation.
Imports System.Collections.Generic
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Resets SostituzioneValida to True on every substitution, then clears it for structure and
    ''' requalification substitutions whose before structure, or non-zero after structure, can no
    ''' longer be found. Other substitution types, and structure kinds not listed in the Select,
    ''' stay valid. The function returns no value; its result lives on the substitutions themselves.
    ''' </summary>
    Private Function CheckScenario(loScenario As Termolog.Archivi.Certificazione.Scenario)
        'approfittiamo per verificare che i controlli esistano ancora (la sostituzione NON è più valida se è stata rimossa la struttura ad es. oppure non c'è più la sostituzione (idDopo = 0)

        On Error Resume Next
        Dim idPrima As Integer
        Dim idDopo As Integer
        Dim struttPrima As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE

        For Each Sostituzione In loScenario.Sostituzioni
            idPrima = Sostituzione.IdPrima
            idDopo = Sostituzione.IdDopo
            Sostituzione.SostituzioneValida = True

            ' Only structure and requalification substitutions refer to project structures; the
            ' rest keep the True just set.
            If Sostituzione.Tipo <> Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso
               Sostituzione.Tipo <> Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE Then
                Continue For
            End If

            Select Case Sostituzione.TipoStruttura

                Case Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

                    ' Windows are looked up by the absolute value of the id, so the sign of
                    ' idPrima plays no part for them.
                    struttPrima = prog.IstanzaProprieta.RecuperaStruttura(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, Math.Abs(idPrima))
                    If struttPrima Is Nothing Then
                        Sostituzione.SostituzioneValida = False
                        Continue For
                    End If

                    ' An idDopo of 0 means there is no replacement, so only the before structure
                    ' has to exist.
                    If idDopo <> 0 Then
                        struttPrima = prog.IstanzaProprieta.RecuperaStruttura(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, Math.Abs(idDopo))
                        If struttPrima Is Nothing Then
                            Sostituzione.SostituzioneValida = False
                            Continue For
                        End If
                    End If

                Case Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                         Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO,
                         Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                         Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA,
                         Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                    ' For opaque kinds the sign of the id picks the archive: a positive id
                    ' searches STRUTTURA_OPACA, while zero or negative searches
                    ' STRUTTURA_PRECALCOLATA. For example, idPrima = -7 looks up precalculated
                    ' structure 7, and idPrima = 7 looks up opaque structure 7.
                    struttPrima = prog.IstanzaProprieta.RecuperaStruttura(IIf(idPrima > 0, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA), Math.Abs(idPrima))
                    If struttPrima Is Nothing Then
                        Sostituzione.SostituzioneValida = False
                        Continue For
                    End If

                    If idDopo <> 0 Then
                        struttPrima = prog.IstanzaProprieta.RecuperaStruttura(IIf(idDopo > 0, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA), Math.Abs(idDopo))
                        If struttPrima Is Nothing Then
                            Sostituzione.SostituzioneValida = False
                            Continue For
                        End If
                    End If

                Case Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                    ' Structures towards the ground use a single archive, looked up by absolute id
                    ' like windows.
                    struttPrima = prog.IstanzaProprieta.RecuperaStruttura(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, Math.Abs(idPrima))
                    If struttPrima Is Nothing Then
                        Sostituzione.SostituzioneValida = False
                        Continue For
                    End If

                    If idDopo <> 0 Then
                        struttPrima = prog.IstanzaProprieta.RecuperaStruttura(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, Math.Abs(idDopo))
                        If struttPrima Is Nothing Then
                            Sostituzione.SostituzioneValida = False
                            Continue For
                        End If
                    End If

            End Select
            ' Cleared so the next substitution starts from Nothing; with errors skipped, a lookup
            ' that throws then reads as a missing structure rather than the one found for the
            ' previous substitution.
            struttPrima = Nothing

        Next

    End Function

    ''' <summary>
    ''' Returns False if the Lombardy post-intervention calculation fails or the user stops after
    ''' serious calculation errors. Returns True once both calculations, consolidation and saving
    ''' are done. nomeStep1 overrides the label of step 1, primoCalcolo reaches only the Lombardy
    ''' calculation, and forzaCalcoloSDF forces the current state to be recalculated even when
    ''' RicalcolaSDF is False.
    ''' </summary>
    Private Function Calcola_SingoloScenario(Optional nomeStep1 As String = "", Optional primoCalcolo As Boolean = True, Optional forzaCalcoloSDF As Boolean = False) As Boolean
        ' Errors are skipped statement by statement, so a failing step such as a file copy does
        ' not stop the run.
        On Error Resume Next

        ' The volumes saved here are restored only after the post-intervention calculation and the
        ' substitution loop, bracketing everything done with the substitutions applied.
        Dim nomeVolumiIntegrati As String = IO.Path.Combine(folderTemp, "volzone.txt")
        Dim nomeVolumiLocale As String = IO.Path.Combine(folderTemp, "vollocal.txt")
        clLocale11300.SalvaDatiZonaLocale(nomeVolumiIntegrati, nomeVolumiLocale)

        ' When the selected GUID is the whole building, calcolaSoloUnaUI is False; for any other
        ' GUID it is True.
        If GUID_Selezionata = pEdificio.GUID Then
            Calcola_ApplicaSostituzioniStrutture_AggiungiCosti(True, GUID_Selezionata, False)
        Else
            Calcola_ApplicaSostituzioniStrutture_AggiungiCosti(True, GUID_Selezionata, True)
        End If

        TERMOLOG.Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(folderTemp, prog, True)

        Dim oldGUID = ""

        ' Outside Lombardy, with centralized heating the calculation runs under the building's
        ' GUID. The previous pGUID is kept in oldGUID and put back on both the error return and
        ' the normal end.
        If Not pProgettoCorrente.IsLombardia Then
            If pEdificio.CENTRALIZZATO_Riscaldamento Then
                oldGUID = pGUID
                pGUID = pEdificio.GUID
            End If
        End If

        StepProgress.MaxStep = 2
        StepProgress.CurrentStep = 0
        StepProgress.NomeStep(1) = IIf(nomeStep1 = "", nomeScenarioIntervento(True), nomeStep1)
        StepProgress.NomeStep(2) = My.Resources.Stato_di_fatto
        NomiImmagini_Prima_Dopo()

        ' Descriptions of 40 characters or more are cut to their first 39 plus "..."; a
        ' 45-character description shows 39 characters and the ellipsis.
        If pScenarioSelezionatoDallUtente.Descrizione.Length < 40 Then
            StepProgress.Progress.Text = My.Resources.Calcolo & pScenarioSelezionatoDallUtente.Descrizione
        Else
            StepProgress.Progress.Text = My.Resources.Calcolo & pScenarioSelezionatoDallUtente.Descrizione.Substring(0, 39) & "..."
        End If


        StepProgress.CurrentStep = 1

        Dim bErrore As Boolean = False
        Dim APE90 As Boolean = IIf(pScenarioSelezionatoDallUtente.ScenarioScelto192_IncludiAPE90 = True, True, False)

        ' A first argument of True runs the post-intervention case. Only the Lombardy calculation
        ' reports failure through bErrore; the hourly and Legge 90 results are not checked here.
        If pProgettoCorrente.IsDinamicoOrario Then

            Calcola_SingoloScenario_Orario(True, APE90, StepProgress.Progress, StepProgress.LabelStato, pScenarioSelezionatoDallUtente)

        ElseIf pProgettoCorrente.IsLombardia Then

            bErrore = (Not Calcola_SingoloScenario_CENED2(True, APE90, StepProgress.Progress, StepProgress.LabelStato, pScenarioSelezionatoDallUtente, primoCalcolo))

        Else
            Calcola_SingoloScenario_Legge90(True, APE90, StepProgress.Progress, StepProgress.LabelStato, pScenarioSelezionatoDallUtente)
        End If


        ' The same source files are copied again after the current state run, so this copy must
        ' come first to keep the post-intervention results.
        FileCopy(pNomeFileFinale, CtrRisultatiConfronta1.p_NomeDopo)
        FileCopy(pNomeFileFinaleInvEst, CtrRisultatiEcoBonus.p_NomeDopoInvEst)

        'lista per eventuali invertiti e acte
        Dim listaInvertiti As List(Of Tuple(Of String, Single, Single, Integer, Integer, Integer))

        ' SostituisciUnaStruttura is called for each structure and requalification substitution,
        ' with listaInvertiti reset to Nothing before every call.
        For nSost As Integer = 0 To pScenarioSelezionatoDallUtente.Sostituzioni.Count - 1
            If pScenarioSelezionatoDallUtente.Sostituzioni(nSost).Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse pScenarioSelezionatoDallUtente.Sostituzioni(nSost).Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE Then

                listaInvertiti = Nothing
                TERMOLOG.Archivi.Certificazione.Sostituzione.SostituisciUnaStruttura(True,
                                                                                     pEdificio,
                                                                                     GUID_Selezionata,
                                                                                     pProgettoCorrente,
                                                                                     Programma.Nome_dbRelazioneCorrente(pFoldertemp),
                                                                                     pScenarioSelezionatoDallUtente.Sostituzioni(nSost),
                                                                                     False, listaInvertiti)
            End If
        Next

        ' Puts back the volumes saved at the start and refreshes the shared data before the
        ' current state is handled.
        TERMOLOG.Archivi.clLocale11300.RipristinaDatiZonaLocale(nomeVolumiIntegrati, nomeVolumiLocale)

        TERMOLOG.Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(folderTemp, prog, True)

        'ricarichiamo lo status per verificare che ci sia completezza dei dati e che non ci siano stati errori gravi di calcolo
        Dim oGestioneProblemi As New Strumenti.clGestioneProblematicheCalcolo

        ' Reloads the recorded calculation problems for the selected unit so serious errors can
        ' stop the run before the current state is computed.
        oGestioneProblemi.CaricaDaXML(pFoldertemp, GUID_Selezionata, True)

        'se il file non esiste continuo (tanto non è detto che lo abbia, es: se prima si calcola la UI, poi aggiungi uno scenario e poi calcola tutti edificio)
        If oGestioneProblemi IsNot Nothing AndAlso oGestioneProblemi.HaErroriGraviDiCalcolo Then
            ' Answering No turns serious errors into a False return; Yes carries on as if none
            ' were found.
            If MsgBox(My.Resources.Ci_sono_degli_errori_nello_sce & " Continuo il calcolo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                'aziona calcolo
            Else
                'Termino
                bErrore = True
            End If
        End If

        oGestioneProblemi = Nothing

        If bErrore Then

            ' Same restore as at the normal end, so pGUID never stays on the building GUID after
            ' an aborted run.
            If Not pProgettoCorrente.IsLombardia Then
                If pEdificio.CENTRALIZZATO_Riscaldamento Then
                    pGUID = oldGUID
                End If
            End If

            Return False

        End If

        StepProgress.Progress.Text = My.Resources.Calcolo_stato_di_fatto0
        StepProgress.CurrentStep = 2

        'al termine abbiamo quindi lo SDF da salvare nello scenario
        If Not RicalcolaSDF AndAlso Not forzaCalcoloSDF Then
            CalcolaIntervento2013_Legge90_SDF_Calcolato(pScenarioSelezionatoDallUtente)
        Else
            If pProgettoCorrente.IsDinamicoOrario Then

                Calcola_SingoloScenario_Orario(False, APE90, StepProgress.Progress, StepProgress.LabelStato, pScenarioSelezionatoDallUtente)

            ElseIf pProgettoCorrente.IsLombardia Then

                Calcola_SingoloScenario_CENED2(False, False, StepProgress.Progress, StepProgress.LabelStato, pScenarioSelezionatoDallUtente, True)

            Else

                Calcola_SingoloScenario_Legge90(False, False, StepProgress.Progress, StepProgress.LabelStato, pScenarioSelezionatoDallUtente)

            End If
        End If
        ' Clearing the flag makes later runs reuse the current state until RicalcolaSDF is set
        ' again or forzaCalcoloSDF is passed.
        RicalcolaSDF = False

        'lo SDF
        FileCopy(pNomeFileFinale, CtrRisultatiConfronta1.p_NomePrima)
        FileCopy(pNomeFileFinaleInvEst, CtrRisultatiEcoBonus.p_NomePrimaInvEst)

        ' Consolidation runs only after both result pairs have been copied to the comparison
        ' controls.
        Calcola_ConsolidaRisultati(pScenarioSelezionatoDallUtente, Diagnosi, CtrRisultatiConfronta1, CtrConfrontaConfronta1)
        Calcola_ConsolidaRisultati_Legge90()
        'Salva lo scenario - ci servirà per la schermata delle note
        Scenari_Salva(True)

        ' If the VAN tab is open, the VAN is computed directly; otherwise TabVAN is selected and
        ' then the previous index j is restored, leaving the visible tab as it was.
        If TabControlAdvCONFRONTA.SelectedTab Is TabVAN Then
            CalcolaVAN()
        Else
            Dim j As Integer = TabControlAdvCONFRONTA.SelectedIndex

            TabControlAdvCONFRONTA.SelectedTab = TabVAN
            TabControlAdvCONFRONTA.SelectedIndex = j
        End If

        Incentivo_VerificheIncentivi()


        If Not pProgettoCorrente.IsLombardia Then
            If pEdificio.CENTRALIZZATO_Riscaldamento Then
                pGUID = oldGUID
            End If
        End If

        ' Calcolato is set only on this successful path.
        Calcolato = True
        Return True
    End Function

    ''' <summary>
    ''' Passes its arguments straight to the selected scenario; any error raised there is skipped.
    ''' </summary>
    Private Sub Calcola_ApplicaSostituzioniStrutture_AggiungiCosti(applicaSostituzione As Boolean, GUID_UI_daCalcolare As String, calcolaSoloUnaUI As Boolean)
        On Error Resume Next

        pScenarioSelezionatoDallUtente.ApplicaSostituzioniStrutture_AggiungiCosti(applicaSostituzione, GUID_UI_daCalcolare, calcolaSoloUnaUI)

    End Sub

End Class
