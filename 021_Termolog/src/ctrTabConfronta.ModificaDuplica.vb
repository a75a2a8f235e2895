' Handles editing, duplicating, reporting on and applying the scenario currently selected in the
' comparison tree. Each entry point reads the selection through Scenario_GetID and
' Scenario_GetID_Sostituzione: a scenario index of zero or more with a replacement index of -9999
' means a whole scenario node is selected, and two non-negative indices mean one replacement
' inside that scenario. After changing pScenari, the methods call AggiornaScenariInsieme and then
' Scenari_Mostra so the tree is rebuilt from the updated list. Every method uses On Error Resume
' Next, so a runtime error moves on to the next statement instead of reaching the caller.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports System.IO
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.Grid
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.DIAGNOSI.postProd
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.DIAGNOSI

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

#Region "Private"


#End Region

#Region "Eventi"
    ''' <summary>
    ''' Opens the editor that fits the selected node. Scenarios precalculated for VAN are refused.
    ''' Designer collective scenarios open frmConfronta_ScenarioProgettista. Plain collective
    ''' scenarios only get a message. Any other scenario must pass Scenario_ControllaValido before
    ''' frmConfronta_Scenario opens. The scenario branch and the replacement branch follow the same
    ''' steps.
    ''' </summary>
    Public Sub ModificaElementoSelezionato()
        On Error Resume Next

        ' When CheckDemo returns True, the method stops before any form is opened.
        If CheckDemo() Then Exit Sub


        Dim idS As Integer = Me.Scenario_GetID
        Dim idSost As Integer = Me.Scenario_GetID_Sostituzione

        ' The -9999 replacement index paired with a valid scenario index marks a whole scenario
        ' node as selected.
        If idSost = -9999 And idS >= 0 Then
            ' modifica scenario
            If pScenari(idS).PrecalcolatoPerVAN Then
                MsgBox(My.Resources.Resources.Lo_scenario_precalcolato_per_l, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Exit Sub
            End If
            If pScenari(idS).TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA Then
                Dim fScenarioProgettista As New frmConfronta_ScenarioProgettista
                fScenarioProgettista.Scenari = pScenari
                fScenarioProgettista.ScenarioInsieme = pScenari(idS)
                ' In the designer collective case, the list and tree are refreshed only when the
                ' dialog closes with OK.
                If fScenarioProgettista.ShowDialog = Windows.Forms.DialogResult.OK Then
                    AggiornaScenariInsieme()
                    Scenari_Mostra(True)
                End If
            Else
                If pScenari(idS).TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO Then
                    MsgBox(My.Resources.Resources.Lo_scenario_collettivo_non_è_m, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Else
                    ' A scenario that fails validation is never opened for editing.
                    If Scenario_ControllaValido(pScenari(idS), True) = False Then Exit Sub
                    Dim f As New frmConfronta_Scenario(GUID_Selezionata)
                    f.Diagnosi = Diagnosi
                    f.Scenari = pScenari
                    f.Scenario = pScenari(idS)

                    ' On OK, the edited scenario goes to Scenari_NuovoProgetto and is then
                    ' recalculated. The refresh on the following lines runs whatever the dialog
                    ' result.
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Scenari_NuovoProgetto(f.Scenario)
                        Scenario_CalcoloAuto()
                    End If
                    AggiornaScenariInsieme()
                    Scenari_Mostra(True)
                End If
            End If

        ElseIf idSost >= 0 And idS >= 0 Then
            ' modifica sostituzione
            If pScenari(idS).PrecalcolatoPerVAN Then
                MsgBox(My.Resources.Resources.Lo_scenario_precalcolato_per_l, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Exit Sub
            End If
            If pScenari(idS).TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA Then
                Dim fScenarioProgettista As New frmConfronta_ScenarioProgettista
                fScenarioProgettista.Scenari = pScenari
                fScenarioProgettista.ScenarioInsieme = pScenari(idS)
                If fScenarioProgettista.ShowDialog = Windows.Forms.DialogResult.OK Then
                    AggiornaScenariInsieme()
                    Scenari_Mostra(True)
                End If
            Else
                If pScenari(idS).TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO Then
                    MsgBox(My.Resources.Resources.Lo_scenario_collettivo_non_è_m, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Else
                    If Scenario_ControllaValido(pScenari(idS), True) = False Then Exit Sub
                    Dim f As New frmConfronta_Scenario(GUID_Selezionata)
                    f.Diagnosi = Diagnosi
                    f.Scenari = pScenari
                    f.Scenario = pScenari(idS)
                    ' This is the only step that differs from the scenario branch: the selected
                    ' replacement index is handed to the form.
                    f.IDSostituzioneSelezionata = idSost
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Scenari_NuovoProgetto(f.Scenario)
                        Scenario_CalcoloAuto()
                    End If
                    AggiornaScenariInsieme()
                    Scenari_Mostra(True)
                End If
            End If
        Else
            ' Reached when the scenario index is negative, so neither a scenario nor a replacement
            ' node is selected.
            MsgBox(My.Resources.Resources.Seleziona_uno_scenario_o_un_in, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Builds and opens a report for the selected scenario. It goes ahead only if the combined
    ''' certifier/designer check passes. Otherwise, in certification-only mode both the
    ''' Certificatore module and certifier enablement must pass, and in other modes the Progettista
    ''' pair must pass. Any failed check ends the method with no report.
    ''' </summary>
    Public Sub RelazioneScenario()
        On Error Resume Next

        ' dati di input
        If AbilitazioneCache.Cache.AbilitatoCerOPro(True) Then
            ' ok prosegui 
        Else
            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Certificatore, True) Then
                    If AbilitazioneCache.Cache.AbilitatoCertificatore(True) Then
                        ' ok prosegui
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            Else

                If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Progettista, True) Then
                    If AbilitazioneCache.Cache.AbilitatoProgettista(True) Then
                        ' ok prosegui
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If
        End If

        ' Without diagnosis, dynamic mode or SuperBonus, no scenario report is built. The
        ' comparison tab is selected and its results control prints.
        If Diagnosi = False And ClGlobal.prog.isDinamico = False And ClGlobal.prog.SuperBonus = False Then
            Me.TabControlAdvCONFRONTA.SelectedTab = Me.TabConfronta
            Me.CtrRisultatiConfronta1.Stampa()
        Else
            ' A progress display runs on a separate thread while the report is produced on the
            ' calling thread. That thread is aborted once the file has been styled.
            Dim thr As New Threading.Thread(AddressOf mostraProgressThread)
            thr.Start()

            ' sNome starts empty. It is passed to StampaScenario and afterwards used as the path
            ' of the produced file for styling and opening.
            Dim sNome As String = ""
            If ClGlobal.prog.SuperBonus Then
                ' In SuperBonus mode, a scenario that is not yet selected is taken from the GUID
                ' stored in the program settings rather than from the tree.
                If IsNothing(pScenarioSelezionatoDallUtente) Then
                    Me.Setta_ScenarioSelezionatoDallUtente(ClGlobal.prog.SuperBonus_GUID_Scenario)
                End If
                Dim pStampa As New clStampaInterventoSuperbonus("", GUID_Selezionata, pFoldertemp)
                pStampa.StampaScenario(pScenarioSelezionatoDallUtente, pScenarioSelezionatoDallUtente.GUID, GetGUID_Legge90(), sNome, "", Nothing)
            Else
                ' Outside SuperBonus mode, the scenario always comes from the tree's current node.
                Me.Setta_ScenarioSelezionatoDallUtente(AlberoCorrente.SelectedNode)
                ' Diagnosis mode prints the DIAGNOSI layout using the diagnosis temperature
                ' normalisation. Otherwise the dynamic layout is printed using the program's
                ' dynamic normalisation flag.
                If Diagnosi Then
                    Dim pStampa As New clDiagnosiPerStampa("", GUID_Selezionata, pFoldertemp, clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI, LaDiagnosi.NormalizzaTemperature)
                    pStampa.StampaScenario(pScenarioSelezionatoDallUtente, pScenarioSelezionatoDallUtente.GUID, GetGUID_Legge90(), False, sNome, "")
                Else
                    Dim pStampa As New clDiagnosiPerStampa("", GUID_Selezionata, pFoldertemp, clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI_DINAMICA, ClGlobal.prog.normalizzaDiagnosiDinamica)
                    pStampa.StampaScenario(pScenarioSelezionatoDallUtente, pScenarioSelezionatoDallUtente.GUID, GetGUID_Legge90(), False, sNome, "")
                End If
            End If
            GestoreSyncfusion.ApplicaStile(sNome)

            thr.Abort()

            ' The file is opened only outside SuperBonus mode, and only when it exists on disk.
            If ClGlobal.prog.SuperBonus = False Then

                If File.Exists(sNome) Then
                    StampaGenerica.ApriFile(sNome, False, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Duplicates the selected scenario, or one of its replacements, and appends the copy. The copy
    ''' is then selected in the rebuilt tree.
    ''' </summary>
    Public Sub Scenari_Duplica()
        On Error Resume Next


        If CheckDemo() Then Exit Sub

        Dim idS As Integer = Me.Scenario_GetID
        Dim idSost As Integer = Me.Scenario_GetID_Sostituzione
        ' Because idSost is overwritten with -9999, a selected scenario is copied as a whole even
        ' when one of its replacements is highlighted.
        idSost = -9999

        ' Variant scenarios are never duplicated; the method leaves without changing anything.
        If idS >= 0 AndAlso pScenari(idS).Variante Then
            If idSost = -9999 And idS >= 0 Then
            ElseIf idSost >= 0 And idS >= 0 Then
            Else

            End If

            Exit Sub
        End If

        If idSost = -9999 And idS >= 0 Then
            ' duplica il progetto della sostituzione
            ' Prima di duplicare bisogna fare dei controlli
            Dim DaDuplicare As Boolean = False
            ' Each generator, AHU or mechanical-ventilation replacement shows its own message. The
            ' loop does not stop at the first one, so two such entries give two messages. Any one
            ' of them blocks the copy.
            For Each Sost As TERMOLOG.Archivi.Certificazione.Sostituzione In pScenari(idS).Sostituzioni
                If Not Sost Is Nothing Then
                    Select Case Sost.Tipo
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                            MsgBox(My.Resources.Resources.Attenzione_Non_è_possibile_dup, MsgBoxStyle.Information, "TERMOLOG")
                            DaDuplicare = True
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                            MsgBox(My.Resources.Resources.Attenzione_Non_è_possibile_dup0, MsgBoxStyle.Information, "TERMOLOG")
                            DaDuplicare = True
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                            MsgBox(My.Resources.Resources.Attenzione_Non_è_possibile_dup1, MsgBoxStyle.Information, "TERMOLOG")
                            DaDuplicare = True
                    End Select
                End If
            Next
            If DaDuplicare Then Exit Sub

            ' The copy shares the selected GUID and temp folder and takes its fields from the
            ' source. Its description gets a prefix, so "Base" becomes "Copia di Base".
            Dim NewScenario As New TERMOLOG.Archivi.Certificazione.Scenario(Me.GUID_Selezionata, pFoldertemp)
            NewScenario.Dinamico = pScenari(idS).Dinamico
            NewScenario.Combustibile = pScenari(idS).Combustibile
            NewScenario.Costo = pScenari(idS).Costo
            NewScenario.Descrizione = "Copia di " & pScenari(idS).Descrizione
            NewScenario.HoSostituitoGEN = pScenari(idS).HoSostituitoGEN
            NewScenario.HoSostituitoSTRU = pScenari(idS).HoSostituitoSTRU
            NewScenario.Note = pScenari(idS).Note
            NewScenario.TipoDiIntervento = pScenari(idS).TipoDiIntervento


            ' Null replacements are skipped, so the copy can hold fewer entries than the source.
            For Each Sost As Sostituzione In pScenari(idS).Sostituzioni
                If Not Sost Is Nothing Then
                    Dim NewSost As New Sostituzione
                    ' The freshly created object is discarded and replaced by the clone.
                    NewSost = Sost.Clone
                    ' Bisogna dare al clone un nuovo GUID
                    NewSost.GUID = System.Guid.NewGuid.ToString

                    ' Solar and valve replacements also need their linked accessories duplicated
                    ' through the Sostituzione helpers. Otherwise the clone would still point at
                    ' the source's accessories.
                    Select Case NewSost.Tipo
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                            Sostituzione.DuplicaAccessori_InstallazioneSolareTermicoFotovoltaico_2013(NewSost.GUIDSolareTermico, NewSost.GUIDSolareFoto, pFoldertemp, NewSost, pEdificio)
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                            Sostituzione.DuplicaAccessori_InstallazioneValvole(pFoldertemp, NewSost)
                    End Select

                    NewScenario.Sostituzioni.Add(NewSost)
                End If
            Next
            NewScenario.PrecalcolatoPerVAN = pScenari(idS).PrecalcolatoPerVAN
            ' The economic evaluation is cloned rather than assigned, so later edits to the copy
            ' do not reach the source scenario.
            NewScenario.ValutazioneEconomica = pScenari(idS).ValutazioneEconomica.Clone
            ' The copy goes at the end of the list, which is why the next selection looks up the
            ' last item.
            pScenari.Add(NewScenario)

            AggiornaScenariInsieme()
            Me.Scenari_Mostra(False)

            ' Scenario nodes are found by the scenario GUID, so the tree must be rebuilt by
            ' Scenari_Mostra before this lookup.
            Me.AlberoCorrente.SelectedNode = Me.AlberoCorrente.FindNodeByName(pScenari(pScenari.Count - 1).GUID)
            Me.AlberoCorrente.SelectedNode.EnsureVisible()

        ElseIf idSost >= 0 And idS >= 0 Then
            ' modifica sostituzione
            Dim s As Sostituzione = pScenari.Item(idS).Sostituzioni.Item(idSost)
            ' A null replacement at the selected index ends the method without a message.
            If s Is Nothing Then Exit Sub
            Dim DaDuplicare As Boolean = False
            ' duplica il progetto relativo solo alla sostituzione selezionata
            ' Prima di duplicare bisogna fare dei controlli
            Select Case pScenari(idS).Sostituzioni(idSost).Tipo
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                    MsgBox(My.Resources.Resources.Attenzione_Non_è_possibile_dup2, MsgBoxStyle.Information, "TERMOLOG")
                    DaDuplicare = True
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                    MsgBox(My.Resources.Resources.Attenzione_Non_è_possibile_dup3, MsgBoxStyle.Information, "TERMOLOG")
                    DaDuplicare = True
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                    MsgBox(My.Resources.Resources.Attenzione_Non_è_possibile_dup4, MsgBoxStyle.Information, "TERMOLOG")
                    DaDuplicare = True
            End Select

            If DaDuplicare Then Exit Sub

            Dim NewSostituzione As New Sostituzione
            ' Unlike the whole-scenario copy, this clone keeps the GUID returned by Clone.
            NewSostituzione = s.Clone

            Select Case NewSostituzione.Tipo
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    Sostituzione.DuplicaAccessori_InstallazioneSolareTermicoFotovoltaico_2013(NewSostituzione.GUIDSolareTermico, NewSostituzione.GUIDSolareFoto, pFoldertemp, NewSostituzione, pEdificio)
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                    Sostituzione.DuplicaAccessori_InstallazioneValvole(Me.pFoldertemp, NewSostituzione)
            End Select
            ' The cloned replacement is appended to the same scenario, so its index is the new
            ' count minus one.
            Me.pScenari(idS).Sostituzioni.Add(NewSostituzione)

            AggiornaScenariInsieme()
            Me.Scenari_Mostra(False)

            ' Replacement nodes are named by scenario index and replacement index, each padded to
            ' three digits. Scenario 2 with four replacements after the add selects "002-003".
            Me.AlberoCorrente.SelectedNode = Me.AlberoCorrente.FindNodeByName(idS.ToString("000") & "-" & (pScenari.Item(idS).Sostituzioni.Count - 1).ToString("000"))

            Me.AlberoCorrente.SelectedNode.EnsureVisible()

        Else
            MsgBox(My.Resources.Resources.Seleziona_uno_scenario_o_un_in, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Returns the result of ApplicaScenario only when a scenario is selected, is not precalculated
    ''' for VAN, is not already a PROGETTO and the user answers Yes. Every other path returns False.
    ''' </summary>
    Public Function ApplicaScenarioSelezionatoPerProgetto() As Boolean
        On Error Resume Next
        ApplicaScenarioSelezionatoPerProgetto = False
        If Not UtenteHaSelezionatoUnoScenario(True) Then Exit Function
        If pScenarioSelezionatoDallUtente.PrecalcolatoPerVAN Then Exit Function

        If pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO Then
            ' E_ScenarioRenProgetto
            MsgBox("Lo scenario selezionato è già un progetto", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Function
        End If
        ' Any answer other than Yes leaves the function returning False.
        If MsgBox(String.Format("Vuoi creare un progetto dallo scenario [{0}]?", pScenarioSelezionatoDallUtente.Descrizione), MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Resources.Attenzione) <> MsgBoxResult.Yes Then Exit Function

        Return Me.ApplicaScenario(pScenarioSelezionatoDallUtente)
    End Function

    ''' <summary>
    ''' Works like the project variant, but first selects the SuperBonus scenario through
    ''' Scenari_SelezionaSuperBonus. It then applies the same checks before calling ApplicaScenario.
    ''' </summary>
    Public Function ApplicaScenarioSuperbonusPerCertificato() As Boolean
        On Error Resume Next
        ApplicaScenarioSuperbonusPerCertificato = False
        Scenari_SelezionaSuperBonus()

        If Not UtenteHaSelezionatoUnoScenario(True) Then Exit Function
        If pScenarioSelezionatoDallUtente.PrecalcolatoPerVAN Then Exit Function

        ' For a PROGETTO scenario, the message names the project file of its first replacement,
        ' without the extension, and nothing is applied.
        If pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO Then
            ' E_ScenarioRenProgetto
            MsgBox("Lo scenario selezionato è un progetto." & vbCrLf & "Puoi creare un certificato dal menù Stampa del file " & System.IO.Path.GetFileNameWithoutExtension(pScenarioSelezionatoDallUtente.Sostituzioni(0).FileProgetto), MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Function
        End If
        ' The scenario description is shown in brackets so the user can confirm which scenario
        ' becomes a certificate.
        If MsgBox(String.Format("Vuoi creare un certificato dallo scenario [{0}]?", pScenarioSelezionatoDallUtente.Descrizione), MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Resources.Attenzione) <> MsgBoxResult.Yes Then Exit Function

        Return Me.ApplicaScenario(pScenarioSelezionatoDallUtente)
    End Function

End Class
