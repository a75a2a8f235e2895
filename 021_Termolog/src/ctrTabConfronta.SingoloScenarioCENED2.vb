' Runs one energy-performance calculation through the ClCENED_Plus_2_0 engine, either for the
' current state or for the improvement scenario the user picked, and reads the results into a
' Scenario object. For an improvement scenario it first gathers the scenario's substitutions into
' local lists, dictionaries and flags, then applies them to pEdificio and to shared
' ClCENED_Plus_2_0 fields. It then builds and runs the engine XML, copies logs, reports and XML,
' and reads back the results. Afterwards it undoes the building changes and clears the shared
' comparison state. The apply and undo steps must stay paired, because pEdificio and the
' ClCENED_Plus_2_0 fields live on after the call.
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Printing
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.ArchiviUI
Imports Termolog.CENED20

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns False when the scenario is refused, the engine cannot start, or the unit dialog is
    ''' cancelled. In every other case it returns True, even when ClCENED_Plus_2_0.Controllo rejects
    ''' the data and nothing is calculated. Scenario is ByRef so the results read at the end land in
    ''' the caller's object.
    ''' </summary>
    Private Function Calcola_SingoloScenario_CENED2(QuestoEilCalcolo_ScenarioMIGLIORATO As Boolean, StoCalcolandoScenarioRAGGIUNGIBILE As Boolean, Progressobar As ProgressBarX, lblInfo As Label, ByRef Scenario As TERMOLOG.Archivi.Certificazione.Scenario, Optional mostraFormSeNecessario As Boolean = True) As Boolean
        ' Any runtime error skips to the next statement instead of leaving the function, so the
        ' restore steps near the end still run after a failed step.
        On Error Resume Next
        ' The check runs before anything is changed, so returning here leaves the building and the
        ' shared engine fields untouched.
        If pScenarioSelezionatoDallUtente.HaEliminazionePonti Then

            MsgBox(My.Resources.Attenzione_in_CENED_2_non_è_po, MsgBoxStyle.Information + vbOKOnly, My.Resources.Attenzione)

            Return False
        End If
        ' The selected scenario's GUID is stored in a field because the output object, the engine
        ' calculation and the XML copy further down all key their files on it.
        pGUID_SCENARIO_2013 = pScenarioSelezionatoDallUtente.GUID

        Dim cf As New Archivi.clCertificazione_OUTPUT("", pFoldertemp, GUID_Selezionata, False, False, QuestoEilCalcolo_ScenarioMIGLIORATO, False, pGUID_SCENARIO_2013, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

        ' Old XML output is removed before the new run, so results from a previous calculation
        ' cannot be read back by mistake.
        cf.CancellaXML()

        Dim strTEMP_TXTCONTROL As String = "STATODIFATTO"
        Dim strTEMP_ORIGINE As String = "STATODIFATTO"


        ' The locals below stay at their defaults (False, empty lists, Nothing dictionaries) when
        ' the current state is calculated. In that case every apply and undo block is skipped and
        ' the relamping fields get their reset values.
        Dim Scenario_ApplicaSost_Termico As Boolean

        ' These four lists are parallel: each generator substitution adds one item to all of them
        ' at the same index. The apply loop and the undo loop both index them together.
        Dim Scenario_ApplicaSost_Sostituzione_Termico_Stato_Generatore As New List(Of String)
        Dim Scenario_ApplicaSost_Sostituzione_Termico_Stato_Impianto As New List(Of String)
        Dim Scenario_ApplicaSost_Sostituzione_Termico_CodiceProgetto_Da_Sostituire As New List(Of String)
        Dim Scenario_ApplicaSost_Sostituzione_Termico_CodiceProgetto_nuovo_Generatore As New List(Of String)

        Dim Scenario_ApplicaSost_Sostituzione_Pompe As Boolean
        ' Keyed by the heating or cooling subsystem GUID. Item1 is the auxiliary operating value
        ' and Item2 is the auxiliary power, both taken from the substitution.
        Dim Scenario_ApplicaSost_Sostituzione_Pompe_Tuple As New Dictionary(Of String, Tuple(Of Integer, Double))

        Dim Scenario_ApplicaSost_Sostituzione_UTA As Boolean
        Dim Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto As New List(Of String)
        Dim Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto_nuovo_Generatore As New List(Of String)

        Dim Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_Generatore As New List(Of String)

        Dim Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_FileXML As String = ""
        Dim Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_FileXML_ValvoleRegolazione As String = ""


        Dim Scenario_ApplicaSost_Tipo_Solare_Termico As Boolean
        Dim Scenario_ApplicaSost_Tipo_Solare_Fotovoltaico As Boolean
        Dim Scenario_ApplicaSost_Tipo_ValvoleRegolazione As Boolean

        Dim Scenario_ApplicaSost_Tipo_Relamping As Boolean

        Dim Scenario_ApplicaSost_Tipo_Relamping_Interno As Boolean
        Dim Scenario_ApplicaSost_Tipo_Relamping_Esterno As Boolean

        Dim Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Prima_Interno As Double
        Dim Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Dopo_Interno As Double
        Dim Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Prima_Esterno As Double
        Dim Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Dopo_Esterno As Double

        Dim Scenario_ApplicaSost_Tipo_Relamping_Interno_Controllo As Integer
        Dim Scenario_ApplicaSost_Tipo_Relamping_Interno_LuceArtificiale As Integer

        Dim Scenario_ApplicaSost_Solare_Pellicole_List As Dictionary(Of String, TERMOLOG.Archivi.Certificazione.ApplicazionePellicola) = Nothing
        Dim Scenario_ApplicaSost_Schermatura_List As Dictionary(Of String, TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura) = Nothing
        Dim Scenario_ApplicaSost_Chiusura_List As Dictionary(Of String, TERMOLOG.Archivi.Certificazione.SostituzioneChiusura) = Nothing
        ' Keyed by zone ID. Item1 is the value entered in the scenario and Item2 is the zone's
        ' value before the change, which is kept so it can be written back after the run.
        Dim Scenario_ApplicaSost_ZNR_List As Dictionary(Of Integer, Tuple(Of Double, Double)) = Nothing

        ' Substitutions are gathered only for the improvement scenario. A scenario may hold
        ' several substitutions of the same type, and each Case below sets out how repeats are
        ' combined.
        If QuestoEilCalcolo_ScenarioMIGLIORATO Then

            For I As Integer = 0 To pScenarioSelezionatoDallUtente.Sostituzioni.Count - 1
                Select Case pScenarioSelezionatoDallUtente.Sostituzioni(I).Tipo
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        Scenario_ApplicaSost_Termico = True
                        Scenario_ApplicaSost_Sostituzione_Termico_Stato_Generatore.Add(pScenarioSelezionatoDallUtente.Sostituzioni(I).StatoGeneratori)
                        Scenario_ApplicaSost_Sostituzione_Termico_Stato_Impianto.Add(pScenarioSelezionatoDallUtente.Sostituzioni(I).StatoImpianto)
                        Scenario_ApplicaSost_Sostituzione_Termico_CodiceProgetto_Da_Sostituire.Add(pScenarioSelezionatoDallUtente.Sostituzioni(I).GUIDCentraleDaSostuire)
                        Scenario_ApplicaSost_Sostituzione_Termico_CodiceProgetto_nuovo_Generatore.Add(pScenarioSelezionatoDallUtente.Sostituzioni(I).GUIDCentraleNuova)

                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        If pScenarioSelezionatoDallUtente.Sostituzioni(I).isSolareTermico Then Scenario_ApplicaSost_Tipo_Solare_Termico = True
                        If pScenarioSelezionatoDallUtente.Sostituzioni(I).isSolareFotovoltaico Then Scenario_ApplicaSost_Tipo_Solare_Fotovoltaico = True
                        ' StatoImpianto is added once for each solar entry, whether it is thermal,
                        ' photovoltaic or both, and the apply and undo loops run once per added
                        ' item.
                        Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_Generatore.Add(pScenarioSelezionatoDallUtente.Sostituzioni(I).StatoImpianto)
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                        Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_FileXML_ValvoleRegolazione = System.IO.Path.Combine(ClGlobal.folderTemp, System.IO.Path.GetFileName(pScenarioSelezionatoDallUtente.Sostituzioni(I).fileValvoleRegolazione))
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                        Scenario_ApplicaSost_Tipo_ValvoleRegolazione = True
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                        ' When there are several relamping entries, each one overwrites the values
                        ' before it, so only the last entry reaches the engine fields.
                        Scenario_ApplicaSost_Tipo_Relamping = True
                        Scenario_ApplicaSost_Tipo_Relamping_Esterno = pScenarioSelezionatoDallUtente.Sostituzioni(I).Relamping_Esterno
                        Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Dopo_Esterno = pScenarioSelezionatoDallUtente.Sostituzioni(I).Relamping_Esterno_Efficienza_Dopo
                        Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Prima_Esterno = pScenarioSelezionatoDallUtente.Sostituzioni(I).Relamping_Esterno_Efficienza_Prima
                        Scenario_ApplicaSost_Tipo_Relamping_Interno_Controllo = pScenarioSelezionatoDallUtente.Sostituzioni(I).Relamping_SistemaControlloPresenza_Interno
                        Scenario_ApplicaSost_Tipo_Relamping_Interno_LuceArtificiale = pScenarioSelezionatoDallUtente.Sostituzioni(I).Relamping_SistemaControllo_IlluminazioneArtificiale_Interno

                        Scenario_ApplicaSost_Tipo_Relamping_Interno = pScenarioSelezionatoDallUtente.Sostituzioni(I).Relamping_Interno
                        Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Dopo_Interno = pScenarioSelezionatoDallUtente.Sostituzioni(I).Relamping_Interno_Efficienza_Dopo
                        Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Prima_Interno = pScenarioSelezionatoDallUtente.Sostituzioni(I).Relamping_Interno_Efficienza_Prima
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        Scenario_ApplicaSost_Sostituzione_Pompe = True
                        ' One entry can name both a heating and a cooling subsystem. In that case
                        ' both GUIDs get the same tuple, and an empty GUID is left out.
                        If Not String.IsNullOrEmpty(pScenarioSelezionatoDallUtente.Sostituzioni(I).GUIDSI_H_DaSostituire) Then
                            Scenario_ApplicaSost_Sostituzione_Pompe_Tuple.Add(pScenarioSelezionatoDallUtente.Sostituzioni(I).GUIDSI_H_DaSostituire, New Tuple(Of Integer, Double)(pScenarioSelezionatoDallUtente.Sostituzioni(I).Ausiliari_Funzionamento, pScenarioSelezionatoDallUtente.Sostituzioni(I).Ausiliari_Potenza))
                        End If
                        If Not String.IsNullOrEmpty(pScenarioSelezionatoDallUtente.Sostituzioni(I).GUIDSI_C_DaSostituire) Then
                            Scenario_ApplicaSost_Sostituzione_Pompe_Tuple.Add(pScenarioSelezionatoDallUtente.Sostituzioni(I).GUIDSI_C_DaSostituire, New Tuple(Of Integer, Double)(pScenarioSelezionatoDallUtente.Sostituzioni(I).Ausiliari_Funzionamento, pScenarioSelezionatoDallUtente.Sostituzioni(I).Ausiliari_Potenza))
                        End If

                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                        If Scenario_ApplicaSost_Solare_Pellicole_List Is Nothing Then Scenario_ApplicaSost_Solare_Pellicole_List = New Dictionary(Of String, Archivi.Certificazione.ApplicazionePellicola)
                        ' A "Tutto" (all) entry is stored under the empty-string key. Otherwise
                        ' one key is stored per listed item. The first entry for a key is kept: if
                        ' two film entries both list item "A", the second is ignored for "A".
                        If pScenarioSelezionatoDallUtente.Sostituzioni(I).EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            If Not Scenario_ApplicaSost_Solare_Pellicole_List.ContainsKey("") Then Scenario_ApplicaSost_Solare_Pellicole_List.Add("", pScenarioSelezionatoDallUtente.Sostituzioni(I).Pellicola)
                        Else
                            For Each myPellicola As String In pScenarioSelezionatoDallUtente.Sostituzioni(I).Estensione
                                If Not Scenario_ApplicaSost_Solare_Pellicole_List.ContainsKey(myPellicola) Then Scenario_ApplicaSost_Solare_Pellicole_List.Add(myPellicola, pScenarioSelezionatoDallUtente.Sostituzioni(I).Pellicola)
                            Next
                        End If
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                        If Scenario_ApplicaSost_Schermatura_List Is Nothing Then Scenario_ApplicaSost_Schermatura_List = New Dictionary(Of String, Archivi.Certificazione.SostituzioneSchermatura)

                        If pScenarioSelezionatoDallUtente.Sostituzioni(I).EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            If Not Scenario_ApplicaSost_Schermatura_List.ContainsKey("") Then Scenario_ApplicaSost_Schermatura_List.Add("", pScenarioSelezionatoDallUtente.Sostituzioni(I).Schermatura)
                        Else
                            For Each myPellicola As String In pScenarioSelezionatoDallUtente.Sostituzioni(I).Estensione
                                If Not Scenario_ApplicaSost_Schermatura_List.ContainsKey(myPellicola) Then Scenario_ApplicaSost_Schermatura_List.Add(myPellicola, pScenarioSelezionatoDallUtente.Sostituzioni(I).Schermatura)
                            Next
                        End If
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                        If Scenario_ApplicaSost_Chiusura_List Is Nothing Then Scenario_ApplicaSost_Chiusura_List = New Dictionary(Of String, Archivi.Certificazione.SostituzioneChiusura)
                        If pScenarioSelezionatoDallUtente.Sostituzioni(I).EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            If Not Scenario_ApplicaSost_Chiusura_List.ContainsKey("") Then Scenario_ApplicaSost_Chiusura_List.Add("", pScenarioSelezionatoDallUtente.Sostituzioni(I).Chiusura)
                        Else
                            For Each myPellicola As String In pScenarioSelezionatoDallUtente.Sostituzioni(I).Estensione
                                If Not Scenario_ApplicaSost_Chiusura_List.ContainsKey(myPellicola) Then Scenario_ApplicaSost_Chiusura_List.Add(myPellicola, pScenarioSelezionatoDallUtente.Sostituzioni(I).Chiusura)
                            Next
                        End If

                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        Scenario_ApplicaSost_Sostituzione_UTA = True
                        ' Entries are de-duplicated on the plant being replaced, and the first
                        ' replacement seen for it is kept. Both lists get an item only together,
                        ' so they stay parallel for the apply and undo loops.
                        If Not Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto.Contains(pScenarioSelezionatoDallUtente.Sostituzioni(I).GUIDCentraleDaSostuire) Then
                            Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto.Add(pScenarioSelezionatoDallUtente.Sostituzioni(I).GUIDCentraleDaSostuire)
                            Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto_nuovo_Generatore.Add(pScenarioSelezionatoDallUtente.Sostituzioni(I).GUIDCentraleNuova)
                        End If
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                        If Scenario_ApplicaSost_ZNR_List Is Nothing Then Scenario_ApplicaSost_ZNR_List = New Dictionary(Of Integer, Tuple(Of Double, Double))
                        If pScenarioSelezionatoDallUtente.Sostituzioni(I).BtrxZNR IsNot Nothing AndAlso pScenarioSelezionatoDallUtente.Sostituzioni(I).BtrxZNR.Count > 0 Then
                            For Each myBtrx In pScenarioSelezionatoDallUtente.Sostituzioni(I).BtrxZNR
                                ' The original value is read from
                                ' ClGlobal.prog.IstanzaProprieta.ZoneNon when the zone is first
                                ' seen. For example, if a zone holds 0.5 and the scenario enters
                                ' 0.8, the tuple is (0.8, 0.5).
                                If Scenario_ApplicaSost_ZNR_List.ContainsKey(myBtrx.IDZona) = False Then
                                    Scenario_ApplicaSost_ZNR_List.Add(myBtrx.IDZona, New Tuple(Of Double, Double)(myBtrx.Btr_x_input, ClGlobal.prog.IstanzaProprieta.ZoneNon(myBtrx.IDZona).btrxZNR))
                                End If
                            Next
                        End If

                End Select

            Next


        End If

        ' A failed start test returns before CONFRONTA is set and before pEdificio is changed, so
        ' there is nothing to undo.
        Dim test_CENED_Avviabile As Boolean = ClCENED_Plus_2_0.TestAvvio

        If test_CENED_Avviabile = False Then Return False

        ' These shared flags stay set until the end of the function. They are cleared when the
        ' dialog is cancelled and also on the normal path.
        ClCENED_Plus_2_0.CONFRONTA = True
        ClCENED_Plus_2_0.CONFRONTA_Scenario = QuestoEilCalcolo_ScenarioMIGLIORATO

        ' The form is used as a holder for the chosen unit GUID and the export-only choice. It is
        ' shown only in the single case below and is disposed on every path past this point.
        Dim FormCed As New frmCENED2_UI(False, True)
        FormCed.GUIDUI = GUID_Selezionata

        FormCed.PermettiSelezioneUI = False
        ' Unit choice for the improvement scenario: with more than one unit and dialog display
        ' allowed, the user picks in the dialog. With more than one unit but the dialog
        ' suppressed, GUID_Selezionata is kept. With one unit, that unit is used.
        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            If pEdificio.UnitàImmobiliari.Count > 1 Then
                If mostraFormSeNecessario Then

                    ' On cancel the comparison flags are cleared here, because the normal clean-up
                    ' at the end is not reached.
                    If Not FormCed.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ClCENED_Plus_2_0.CONFRONTA = False
                        ClCENED_Plus_2_0.CONFRONTA_Scenario = False
                        FormCed.Dispose()
                        Return False
                    End If

                    pEsportaSoloUI = FormCed.EsportaSsoloUI
                End If
            Else
                FormCed.GUIDUI = pEdificio.UnitàImmobiliari(0).GUID
            End If

            ' The chosen unit GUID is passed to the engine only for the improvement scenario.
            ClCENED_Plus_2_0.SetLastGUID(FormCed.GUIDUI)
        Else
            ' For the current-state run, the first unit is used when no unit is selected.
            If FormCed.GUIDUI = "" Then
                FormCed.GUIDUI = pEdificio.UnitàImmobiliari(0).GUID
            End If
        End If


        FormCed.EsportaSsoloUI = pEsportaSoloUI



        ' Placeholder registry data and other data are set for the run and are put back by
        ' ripristinaAnagrafiche and ripristinaDati near the end.
        ClCENED_Plus_2_0.settaAnagraficheFake()
        ClCENED_Plus_2_0.settaDatiFake()

        ' The building is changed in place before the XML is built. Each apply step here has a
        ' matching undo step after the calculation.
        If Scenario_ApplicaSost_Tipo_Solare_Termico OrElse Scenario_ApplicaSost_Tipo_Solare_Fotovoltaico Then

            ' Called once before the solar installations are applied.
            calcola_SingoloScenario_AzzeraTags()
            For I As Integer = 0 To Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_Generatore.Count - 1
                Certificazione.Scenari.ApplicoSostituzioni_HoInstallatoTermico_Foto_2013(pEdificio, pFoldertemp, Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_Generatore(I))
            Next
        End If

        If Scenario_ApplicaSost_Termico Then
            For I As Integer = 0 To Scenario_ApplicaSost_Sostituzione_Termico_Stato_Generatore.Count - 1
                Certificazione.Scenari.ApplicoSostituzioni_HoSostituitoGeneratori_2013(pEdificio, Scenario_ApplicaSost_Sostituzione_Termico_CodiceProgetto_Da_Sostituire(I), Scenario_ApplicaSost_Sostituzione_Termico_CodiceProgetto_nuovo_Generatore(I), Scenario_ApplicaSost_Sostituzione_Termico_Stato_Generatore(I), Scenario_ApplicaSost_Sostituzione_Termico_Stato_Impianto(I))
            Next
        End If


        ' Each subsystem GUID is applied with its own operating value and power. The undo step
        ' further down restores all pumps with a single call.
        If Scenario_ApplicaSost_Sostituzione_Pompe Then
            For Each myItem In Scenario_ApplicaSost_Sostituzione_Pompe_Tuple.Keys

                Certificazione.Scenari.ApplicoSostituzioni_PompeCirc(pEdificio, myItem, Scenario_ApplicaSost_Sostituzione_Pompe_Tuple(myItem).Item1, Scenario_ApplicaSost_Sostituzione_Pompe_Tuple(myItem).Item2)
            Next
        End If

        If Scenario_ApplicaSost_Sostituzione_UTA Then
            For I As Integer = 0 To Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto.Count - 1
                Certificazione.Scenari.ApplicoSostituzioni_HoSostituitoUTA(pEdificio, Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto(I), Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto_nuovo_Generatore(I))
            Next
        End If


        ' ZNR values are written only when adjoining zones are not modelled analytically. Item1
        ' (the scenario value) is applied here. The same condition guards the restore, which
        ' writes Item2 back.
        If Scenario_ApplicaSost_ZNR_List IsNot Nothing AndAlso Not ClGlobal.prog.boolAnalitico_ZoneConfinanti Then
            For Each myItem In Scenario_ApplicaSost_ZNR_List.Keys
                Certificazione.Scenari.ApplicoSostituzioni_ZNR(myItem, Scenario_ApplicaSost_ZNR_List(myItem).Item1)
            Next
        End If

        ' The relamping values are copied into shared engine fields. Without the Else branch,
        ' values from an earlier scenario run would carry over into this one.
        If Scenario_ApplicaSost_Tipo_Relamping Then
            ClCENED_Plus_2_0.CONFRONTA_RelampingInterno = Scenario_ApplicaSost_Tipo_Relamping_Interno
            ClCENED_Plus_2_0.CONFRONTA_EfficienzaRelamping_Prima_Interno = Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Prima_Interno
            ClCENED_Plus_2_0.CONFRONTA_EfficienzaRelamping_Dopo_Interno = Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Dopo_Interno

            ClCENED_Plus_2_0.CONFRONTA_EfficienzaRelamping_Prima_Esterno = Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Prima_Esterno
            ClCENED_Plus_2_0.CONFRONTA_EfficienzaRelamping_Dopo_Esterno = Scenario_ApplicaSost_Tipo_Relamping_Efficienza_Dopo_Esterno
            ClCENED_Plus_2_0.CONFRONTA_RelampingEsterno = Scenario_ApplicaSost_Tipo_Relamping_Esterno
            ClCENED_Plus_2_0.CONFRONTA_RelampingInterno_Controllo = Scenario_ApplicaSost_Tipo_Relamping_Interno_Controllo
            ClCENED_Plus_2_0.CONFRONTA_RelampingInterno_LuceArtificiale = Scenario_ApplicaSost_Tipo_Relamping_Interno_LuceArtificiale
        Else
            ClCENED_Plus_2_0.CONFRONTA_RelampingInterno = False
            ClCENED_Plus_2_0.CONFRONTA_EfficienzaRelamping_Prima_Interno = 1
            ClCENED_Plus_2_0.CONFRONTA_EfficienzaRelamping_Dopo_Interno = 1
            ClCENED_Plus_2_0.CONFRONTA_EfficienzaRelamping_Prima_Esterno = 1
            ClCENED_Plus_2_0.CONFRONTA_EfficienzaRelamping_Dopo_Esterno = 1
            ClCENED_Plus_2_0.CONFRONTA_RelampingEsterno = False
            ClCENED_Plus_2_0.CONFRONTA_RelampingInterno_Controllo = 0
            ClCENED_Plus_2_0.CONFRONTA_RelampingInterno_LuceArtificiale = 0
        End If

        ' Nothing is passed when the scenario has no film, shading or closure substitution.
        ClCENED_Plus_2_0.CONFRONTA_PellicoleSolari = Scenario_ApplicaSost_Solare_Pellicole_List

        ClCENED_Plus_2_0.CONFRONTA_Schermatura = Scenario_ApplicaSost_Schermatura_List

        ClCENED_Plus_2_0.CONFRONTA_Chiusura = Scenario_ApplicaSost_Chiusura_List

        ClCENED_Plus_2_0.CONFRONTA_SolareTermico = Scenario_ApplicaSost_Tipo_Solare_Termico
        ClCENED_Plus_2_0.CONFRONTA_SolareFotovoltaico = Scenario_ApplicaSost_Tipo_Solare_Fotovoltaico

        Dim xfileCed As String = String.Empty

        Dim listaControllo As New List(Of String)

        ' Called after the unit GUID and export-only choice are final, because both are passed in.
        Calcola_ApplicaSostituzioniStrutture_AggiungiCosti(False, FormCed.GUIDUI, FormCed.EsportaSsoloUI)

        Dim NomeFileT = Path.Combine(Strumenti.Programma.Folder_INI, "t.txt")

        ' When the file exists, its text is assigned to the engine wait time. When it does not,
        ' the current value is left as it is.
        If File.Exists(NomeFileT) Then ClCENED_Plus_2_0.cWaitTime = File.ReadAllText(NomeFileT)

        ' The engine takes the unit object found by the chosen GUID, not the GUID itself.
        ClCENED_Plus_2_0.UI = pEdificio.UnitàImmobiliari.Find(FormCed.GUIDUI)
        ClCENED_Plus_2_0.EsportaSoloUI = FormCed.EsportaSsoloUI

        ClCENED_Plus_2_0.CONFRONTA_fileValvoleRegolazione = Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_FileXML_ValvoleRegolazione

        ' Controllo fills listaControllo, and the engine runs only when it returns True. The undo
        ' steps below run in both cases.
        If ClCENED_Plus_2_0.Controllo(ClGlobal.prog, listaControllo, True) Then
            Cursor = Cursors.WaitCursor
            Application.DoEvents()
            ' The engine folder is cleared before each run, and the engine is started only if it
            ' is not already ready.
            ClCENED_Plus_2_0.PulisciCartella()
            If Not ClCENED_Plus_2_0.isMotorePronto Then ClCENED_Plus_2_0.AvviaMotore(formTrm, False, True)
            ClCENED_Plus_2_0.Calcolo_CostruisciXML(pFoldertemp, ClGlobal.prog, pEdificio, listaControllo, xfileCed, Progressobar, lblInfo)
            Application.DoEvents()
            ' The background worker on the main form is started only when the XML calculation
            ' reports success.
            If ClCENED_Plus_2_0.Calcolo_CalcolaXML(listaControllo, pEdificio, pFoldertemp, pProgettoCorrente, QuestoEilCalcolo_ScenarioMIGLIORATO, pGUID_SCENARIO_2013) Then
                formTrm.BackgroundWorker3.RunWorkerAsync()
            End If
            ' Logs are copied after every run, successful or not. Reports and the final XML are
            ' copied under the "Scenario" or "StatoDiFatto" label, the reports from
            ' ClGlobal.folderTemp and the XML from pFoldertemp.
            ClCENED_Plus_2_0.CopiaLogs(Programma.Folder_CENED_2_0_logsCopia)
            If QuestoEilCalcolo_ScenarioMIGLIORATO Then
                ClCENED_Plus_2_0.CopiaReport(Programma.Folder_Temp_CENED(ClGlobal.folderTemp), "Scenario")
                ClCENED_Plus_2_0.CopiaXML_Finale(Programma.Folder_Temp_CENED(pFoldertemp), "Scenario")
            Else
                ClCENED_Plus_2_0.CopiaReport(Programma.Folder_Temp_CENED(ClGlobal.folderTemp), "StatoDiFatto")
                ClCENED_Plus_2_0.CopiaXML_Finale(Programma.Folder_Temp_CENED(pFoldertemp), "StatoDiFatto")

                ' The current-state XML, named with the scenario GUID, is copied to the name built
                ' with an empty scenario GUID. The calculation-report XML is copied to an "SDF_"
                ' name for the unit. Both copies overwrite existing files.
                File.Copy(Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, FormCed.GUIDUI, False, False, False, Me.Diagnosi, pGUID_SCENARIO_2013, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO), Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, FormCed.GUIDUI, False, False, False, Me.Diagnosi, "", Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO), True)
                File.Copy(ClCENED_Plus_2_0.FileXML_RELCALCOLO(FormCed.GUIDUI), ClCENED_Plus_2_0.FileXML_RELCALCOLO("SDF_" & FormCed.GUIDUI), True)
            End If


            ' Results are read into the ByRef Scenario only when the engine ran.
            Me.CalcolaIntervento2013_Legge90_LeggiRisultati(QuestoEilCalcolo_ScenarioMIGLIORATO, Scenario)


        End If

        ' Generators are restored in the same index order used to apply them, from the same
        ' parallel lists.
        If Scenario_ApplicaSost_Termico Then
            For I As Integer = 0 To Scenario_ApplicaSost_Sostituzione_Termico_Stato_Generatore.Count - 1
                Certificazione.Scenari.RimettoAPosto_HoSostituitoGeneratori_2013(pEdificio, Scenario_ApplicaSost_Sostituzione_Termico_CodiceProgetto_Da_Sostituire(I), Scenario_ApplicaSost_Sostituzione_Termico_CodiceProgetto_nuovo_Generatore(I), Scenario_ApplicaSost_Sostituzione_Termico_Stato_Generatore(I), Scenario_ApplicaSost_Sostituzione_Termico_Stato_Impianto(I))
            Next
        End If

        If Scenario_ApplicaSost_Tipo_Solare_Termico OrElse Scenario_ApplicaSost_Tipo_Solare_Fotovoltaico Then
            For I As Integer = 0 To Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_Generatore.Count - 1
                Certificazione.Scenari.RimettoAPosto_HoInstallatoTermico_Foto_2013(pEdificio, pFoldertemp, Scenario_ApplicaSost_Tipo_VMC_e_o_Solare_Generatore(I))
            Next
        End If


        ' One call restores all pumps, so it does not depend on which subsystems were changed.
        If Scenario_ApplicaSost_Sostituzione_Pompe Then

            Certificazione.Scenari.RimettoAPosto_PompeCirc(pEdificio)
        End If


        If Scenario_ApplicaSost_Sostituzione_UTA Then
            For I As Integer = 0 To Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto.Count - 1
                Certificazione.Scenari.RimettoAPosto_HoSostituitoUTA(pEdificio, Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto(I), Scenario_ApplicaSost_Sostituzione_UTA_CodiceProgettoImpianto_nuovo_Generatore(I))
            Next
        End If


        ' Writes back Item2, the value each zone held before the scenario changed it. Continuing
        ' the example, the zone returns to 0.5.
        If Scenario_ApplicaSost_ZNR_List IsNot Nothing AndAlso Not ClGlobal.prog.boolAnalitico_ZoneConfinanti Then
            For Each myItem In Scenario_ApplicaSost_ZNR_List.Keys
                Certificazione.Scenari.ApplicoSostituzioni_ZNR(myItem, Scenario_ApplicaSost_ZNR_List(myItem).Item2)
            Next
        End If
        ' The flags are cleared after the building is restored, so later calculations run outside
        ' comparison mode.
        ClCENED_Plus_2_0.CONFRONTA = False
        ClCENED_Plus_2_0.CONFRONTA_Scenario = False


        ClCENED_Plus_2_0.ripristinaAnagrafiche()
        ClCENED_Plus_2_0.ripristinaDati()

        Cursor = Cursors.Arrow
        Application.DoEvents()


        ' The form was only used to hold the unit choice, so it is released whether or not it was
        ' shown.
        FormCed.Dispose()
        FormCed = Nothing


        Return True
    End Function

    ''' <summary>
    ''' Scans the open forms and returns the first frmTermolog it finds, or Nothing if none is open.
    ''' The engine start and the background worker are reached through this result.
    ''' </summary>
    Private Function formTrm() As frmTermolog
        On Error Resume Next
        For I As Integer = 0 To My.Application.OpenForms.Count - 1
            If TypeOf My.Application.OpenForms(I) Is frmTermolog Then
                Return My.Application.OpenForms(I)
            End If
        Next
        Return Nothing
    End Function


End Class
