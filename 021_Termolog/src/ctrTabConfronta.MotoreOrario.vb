' Runs the energy calculation of one scenario, either the current state or an improved scenario,
' using the hourly engine, and then offers the list of scenarios to print. For an improved
' scenario, the main routine reads the scenario's substitutions and temporarily writes them into
' the shared building and project objects. It then computes the envelope, drives the hourly engine
' through the private event handlers, and runs the plant calculation. Next it reads the results
' into the passed Scenario and finally undoes each applied substitution. The handlers depend on
' the fields involucroOrario and schedulingOrario, so these must be set before the engine is
' evaluated.
Imports DevComponents.AdvTree
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.EN_ISO_13790_2008
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016

Partial Public Class ctrTabConfronta
    Inherits UserControl

#Region "Dichiarazione Variabili"

#End Region

    ''' <summary>
    ''' Fills Scenario (ByRef) with the results. When QuestoEilCalcolo_ScenarioMIGLIORATO is False,
    ''' no substitution is applied and no CONFRONTA setting is passed on, so the current-state
    ''' figures are computed. The Progressobar and lblInfo controls are handed to every calculation
    ''' object so they can report progress.
    ''' </summary>
    Public Sub Calcola_SingoloScenario_Orario(
                             ByVal QuestoEilCalcolo_ScenarioMIGLIORATO As Boolean,
                             ByVal StoCalcolandoScenarioRAGGIUNGIBILE As Boolean,
                             ByVal Progressobar As DevComponents.DotNetBar.Controls.ProgressBarX,
                             ByVal lblInfo As Label,
                             ByRef Scenario As TERMOLOG.Archivi.Certificazione.Scenario)

        ' Under On Error Resume Next, a statement that throws is skipped and execution goes on. A
        ' failing apply or calculation step therefore does not stop the restore steps near the end
        ' from running.
        On Error Resume Next
        'Muovo i dati dallo scenario correntemente selezionato, ai dati effettivamente di calcolo
        'Vado a dare bello e brutto, e le flag per gestire le looks up table con i dati di partenza

        pGUID_SCENARIO_2013 = pScenarioSelezionatoDallUtente.GUID

        ' Created in the plant phase and released right after its calculation.
        Dim PrestazioneClimatizzatore11300 As cl11300_2017
        ' Both literals are passed to the cl11300_2017 constructor as the plant and envelope state
        ' labels.
        Dim STATODIFATTO_ImpiantoTerm As String = "STATODIFATTO"
        Dim STATODIFATTO_Involucro As String = "STATODIFATTO"


        ' Generator substitutions are held in four parallel lists sharing one index: old central,
        ' new central, generator state and plant state. The apply and restore loops read all four
        ' at the same position i.
        Dim HoSostituitoGeneratori As Boolean
        Dim ListaImpiantoPrima As New List(Of String)
        Dim ListaGeneratoriPrima As New List(Of String)
        Dim ListaImpiantoGeneratoriPrima As New List(Of String)
        Dim ListaCentraliDaSostituire As New List(Of String)
        Dim ListaCentraliNuove As New List(Of String)


        ' Keyed by the GUID of the heating or cooling system whose pumps change; the tuple holds
        ' (Ausiliari_Funzionamento, Ausiliari_Potenza).
        Dim Hopompecircazioneanalitico As Boolean
        Dim ListaPompeCirc As New Dictionary(Of String, Tuple(Of Integer, Double))
        Dim HoSostituitoUTA As Boolean
        ' UTA pairs are stored in two parallel lists. An old GUID is listed once, paired with the
        ' new GUID of its first substitution.
        Dim listaIDUTADaSostituire As New List(Of String)
        Dim listaID_UTADaSostituire_UTA_CENTRALE_Nuova As New List(Of String)


        Dim HoContabilizzazione As Boolean
        Dim HoSolareTermico As Boolean
        Dim fileValvoleRegolazione As String = ""
        Dim fileRetiDiDistribuzione As String = ""
        Dim HoVentilazioneMeccanica As Boolean
        Dim HoRelamping As Boolean
        Dim Relamping_Esterno As Boolean
        Dim Relamping_Interno As Boolean
        ' Relamping values are overwritten by each RELAMPING substitution, so the last one in the
        ' list wins.
        Dim Relamping_Interno_Efficienza_Prima#
        Dim Relamping_Interno_Efficienza_Dopo#
        Dim Relamping_Esterno_Efficienza_Prima#
        Dim Relamping_Esterno_Efficienza_Dopo#


        Dim Relamping_SistemaControllo_IlluminazioneArtificiale_Interno As Integer
        Dim Relamping_SistemaControlloPresenza_Interno As Integer

        ' These three dictionaries stay Nothing unless a substitution of their kind exists.
        ' Nothing is later passed to the envelope as is, but is not assigned to the plant
        ' calculation.
        Dim PellicoleDaApplicare As Dictionary(Of String, Archivi.Certificazione.ApplicazionePellicola) = Nothing

        Dim SchermatureDaApplicare As Dictionary(Of String, Archivi.Certificazione.SostituzioneSchermatura) = Nothing
        Dim ChiusureDaApplicare As Dictionary(Of String, Archivi.Certificazione.SostituzioneChiusura) = Nothing

        Dim HoBACS_EraStato_NonDotato As Boolean
        ' BACSPrimaSostituzione holds the scenario's BACS and BACSJustSaved holds a clone of the
        ' project's BACS, which is put back after the calculation.
        Dim BACSPrimaSostituzione As BACS.BACS = Nothing

        Dim BACSJustSaved As BACS.BACS = Nothing

        ' Key is the zone ID; the tuple holds (Btr_x value from the substitution, zone's btrxZNR
        ' read before any change). Item1 is applied and Item2 is written back afterwards.
        Dim CopertureCariche As Dictionary(Of Integer, Tuple(Of Double, Double)) = Nothing

        Dim Hoschedulinganalitico As Boolean

        ' Only the improved scenario collects and applies substitutions; the current-state run
        ' goes straight to the calculation.
        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            For Each LaSostit As Archivi.Certificazione.Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                Select Case LaSostit.Tipo
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        ' Every generator substitution adds one entry per list, so list positions
                        ' follow the order of the substitutions.
                        HoSostituitoGeneratori = True


                        ListaGeneratoriPrima.Add(LaSostit.StatoGeneratori)
                        ListaImpiantoGeneratoriPrima.Add(LaSostit.StatoImpianto)

                        ListaCentraliDaSostituire.Add(LaSostit.GUIDCentraleDaSostuire)
                        ListaCentraliNuove.Add(LaSostit.GUIDCentraleNuova)

                        Dim CentraleVecchia As Archivi.cl_CentraleTermica =
                            pEdificio.CentraliTermiche.Find(LaSostit.GUIDCentraleDaSostuire)
                        Dim CentraleNuova As Archivi.cl_CentraleTermica =
                            pEdificio.CentraliTermiche.Find(LaSostit.GUIDCentraleNuova)

                        ' For a hybrid central whose new central also has a linked central, the
                        ' linked centrals are queued as an extra pair with the same generator and
                        ' plant states. Both halves are then swapped, and restored, together.
                        If CentraleVecchia IsNot Nothing AndAlso CentraleVecchia.Ibrida Then
                            Dim CentraleVecchia_Sitermico As Archivi.cl_CentraleTermica =
                                pEdificio.CentraliTermiche.Find(CentraleVecchia.GuidIbrida)

                            ' When the new central is not found, the linked-central lookup is
                            ' skipped and the extra pair is not added.
                            Dim CentraleNuova_Sitermico As Archivi.cl_CentraleTermica =
                                If(CentraleNuova Is Nothing, Nothing, pEdificio.CentraliTermiche.Find(CentraleNuova.GuidIbrida))

                            If CentraleVecchia_Sitermico IsNot Nothing AndAlso CentraleNuova_Sitermico IsNot Nothing Then
                                ListaCentraliDaSostituire.Add(CentraleVecchia_Sitermico.GUID)
                                ListaCentraliNuove.Add(CentraleNuova_Sitermico.GUID)

                                ListaGeneratoriPrima.Add(LaSostit.StatoGeneratori)
                                ListaImpiantoGeneratoriPrima.Add(LaSostit.StatoImpianto)
                            End If
                        End If

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        'Non verificvfo l'esistenza ma in ogni caso do 
                        HoSolareTermico = True
                        ListaImpiantoPrima.Add(LaSostit.StatoImpianto)

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                        ' Only the file name of the stored path is kept and joined to the temp
                        ' folder. Example: a stored path ending in "v.xml" becomes
                        ' folderTemp\v.xml. A later valve substitution overwrites the earlier one.
                        fileValvoleRegolazione = IO.Path.Combine(ClGlobal.folderTemp,
                                                                 IO.Path.GetFileName(
                                                                     LaSostit.fileValvoleRegolazione))

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                        HoVentilazioneMeccanica = True
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                        HoRelamping = True

                        Relamping_Esterno = LaSostit.Relamping_Esterno
                        Relamping_Esterno_Efficienza_Dopo = LaSostit.Relamping_Esterno_Efficienza_Dopo
                        Relamping_Esterno_Efficienza_Prima = LaSostit.Relamping_Esterno_Efficienza_Prima

                        Relamping_SistemaControlloPresenza_Interno = LaSostit.Relamping_SistemaControlloPresenza_Interno
                        Relamping_SistemaControllo_IlluminazioneArtificiale_Interno = LaSostit.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno

                        Relamping_Interno = LaSostit.Relamping_Interno
                        Relamping_Interno_Efficienza_Dopo = LaSostit.Relamping_Interno_Efficienza_Dopo
                        Relamping_Interno_Efficienza_Prima = LaSostit.Relamping_Interno_Efficienza_Prima

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                        Hoschedulinganalitico = True

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        Hopompecircazioneanalitico = True

                        ' A substitution may name a heating system, a cooling system or both, and
                        ' each named one receives the same operating time and power.
                        ' Dictionary.Add throws on a GUID already present; under On Error Resume
                        ' Next that Add is skipped, so the first pair stays.
                        If Not String.IsNullOrEmpty(LaSostit.GUIDSI_H_DaSostituire) Then
                            ListaPompeCirc.Add(LaSostit.GUIDSI_H_DaSostituire,
                                               New Tuple(Of Integer, Double)(LaSostit.Ausiliari_Funzionamento,
                                                                             LaSostit.Ausiliari_Potenza))
                        End If
                        If Not String.IsNullOrEmpty(LaSostit.GUIDSI_C_DaSostituire) Then
                            ListaPompeCirc.Add(LaSostit.GUIDSI_C_DaSostituire,
                                               New Tuple(Of Integer, Double)(LaSostit.Ausiliari_Funzionamento,
                                                                             LaSostit.Ausiliari_Potenza))
                        End If

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                        If PellicoleDaApplicare Is Nothing Then _
                            PellicoleDaApplicare = New Dictionary(Of String, Archivi.Certificazione.ApplicazionePellicola)

                        ' An intervention extended to Tutto is stored under the empty-string key,
                        ' while a partial one is stored under each ID of its Estensione. In both
                        ' cases an existing key keeps its first film.
                        If LaSostit.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            If Not PellicoleDaApplicare.ContainsKey("") Then PellicoleDaApplicare.Add("", LaSostit.Pellicola)
                        Else
                            For Each idElenco In LaSostit.Estensione
                                If Not PellicoleDaApplicare.ContainsKey(idElenco) Then _
                                    PellicoleDaApplicare.Add(idElenco, LaSostit.Pellicola)
                            Next
                        End If

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                        If SchermatureDaApplicare Is Nothing Then _
                            SchermatureDaApplicare = New Dictionary(Of String, Archivi.Certificazione.SostituzioneSchermatura)

                        ' Same keying as the films: the empty-string key for Tutto, the element
                        ' IDs otherwise, and the first shading per key wins.
                        If LaSostit.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            If Not SchermatureDaApplicare.ContainsKey("") Then SchermatureDaApplicare.Add("", LaSostit.Schermatura)
                        Else
                            For Each idElenco In LaSostit.Estensione
                                If Not SchermatureDaApplicare.ContainsKey(idElenco) Then _
                                    SchermatureDaApplicare.Add(idElenco, LaSostit.Schermatura)
                            Next
                        End If

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                        If ChiusureDaApplicare Is Nothing Then _
                            ChiusureDaApplicare = New Dictionary(Of String, Archivi.Certificazione.SostituzioneChiusura)

                        ' Same keying rule applied to closures.
                        If LaSostit.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            If Not ChiusureDaApplicare.ContainsKey("") Then ChiusureDaApplicare.Add("", LaSostit.Chiusura)
                        Else
                            For Each idElenco In LaSostit.Estensione
                                If Not ChiusureDaApplicare.ContainsKey(idElenco) Then _
                                    ChiusureDaApplicare.Add(idElenco, LaSostit.Chiusura)
                            Next
                        End If

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                        HoContabilizzazione = True

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        HoSostituitoUTA = True

                        ' A repeated old UTA GUID is ignored, so each UTA is swapped only once.
                        If Not listaIDUTADaSostituire.Contains(LaSostit.GUIDCentraleDaSostuire) Then
                            listaIDUTADaSostituire.Add(LaSostit.GUIDCentraleDaSostuire)
                            listaID_UTADaSostituire_UTA_CENTRALE_Nuova.Add(LaSostit.GUIDCentraleNuova)
                        End If

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                        BACSPrimaSostituzione = LaSostit.BACS
                        ' The project's "no BACS" flag is captured here, before it is forced to
                        ' False below, so the restore can write back the original value.
                        HoBACS_EraStato_NonDotato = pProgettoCorrente.EdificioNonDotatoDiSistemi_BACS

                    ' These substitution kinds set nothing for this calculation.
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR

                        If CopertureCariche Is Nothing Then _
                            CopertureCariche = New Dictionary(Of Integer, Tuple(Of Double, Double))

                        If LaSostit.BtrxZNR IsNot Nothing AndAlso LaSostit.BtrxZNR.Count > 0 Then
                            For Each BtrSost In LaSostit.BtrxZNR
                                ' A zone already listed is skipped. This keeps Item2 as the value
                                ' read before any scenario change, so the restore returns to it.
                                If CopertureCariche.ContainsKey(BtrSost.IDZona) Then Continue For

                                ' Example: zone 3 with input 0.5 and a current btrxZNR of 0.8 is
                                ' stored as (0.5, 0.8). The calculation then runs with 0.5, and
                                ' 0.8 is written back at the end.
                                CopertureCariche.Add(BtrSost.IDZona,
                                                     New Tuple(Of Double, Double)(BtrSost.Btr_x_input,
                                                                                  ClGlobal.prog.IstanzaProprieta.ZoneNon(BtrSost.IDZona).
                                                                                      btrxZNR))

                            Next
                        End If
                End Select
            Next

            If HoSolareTermico Then
                ' Tags are reset once, before all solar/PV plants are applied.
                calcola_SingoloScenario_AzzeraTags()
                For i As Integer = 0 To ListaImpiantoPrima.Count - 1
                    'Devo spostare tutte le grandezze richieste
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_HoInstallatoTermico_Foto_2013(pEdificio,
                                                                                                     pFoldertemp,
                                                                                                     ListaImpiantoPrima.
                                                                                                         Item(i))
                Next
            End If


            If HoSostituitoGeneratori Then
                ' The loop runs over the parallel lists by the shared index, including the extra
                ' pairs added for hybrid centrals.
                For i As Integer = 0 To ListaGeneratoriPrima.Count - 1
                    'Devo spostare tutte le grandezze richieste
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_HoSostituitoGeneratori_2013(pEdificio,
                                                                                                   ListaCentraliDaSostituire.
                                                                                                       Item(i),
                                                                                                   ListaCentraliNuove.
                                                                                                       Item(i),
                                                                                                   ListaGeneratoriPrima.
                                                                                                       Item(i),
                                                                                                   ListaImpiantoGeneratoriPrima.
                                                                                                       Item(i))

                Next
            End If

            If Hopompecircazioneanalitico Then
                ' Each listed system gets its new pump operating time and power; the restore call
                ' later takes only the building.
                For Each Guid In ListaPompeCirc.Keys
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_PompeCirc(pEdificio,
                                                                                 Guid,
                                                                                 ListaPompeCirc.Item(Guid).Item1,
                                                                                 ListaPompeCirc.Item(Guid).Item2)
                Next
            End If

            If HoSostituitoUTA Then
                'ho messo anche un controllo sui rendimenti per verificare che ce ne sia uno
                For i As Integer = 0 To listaIDUTADaSostituire.Count - 1
                    ' The old and new UTA are paired by the same index of the two UTA lists.
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_HoSostituitoUTA(pEdificio,
                                                                                       listaIDUTADaSostituire.Item(i),
                                                                                       listaID_UTADaSostituire_UTA_CENTRALE_Nuova.
                                                                                           Item(i))
                Next
            End If

            If BACSPrimaSostituzione IsNot Nothing Then
                'BACS 21.1
                BACSJustSaved = pProgettoCorrente.BACS.Clone
                pProgettoCorrente.BACS = BACSPrimaSostituzione
                ' The building is treated as equipped with BACS for the duration of the scenario
                ' calculation.
                pProgettoCorrente.EdificioNonDotatoDiSistemi_BACS = False
            End If


            ' Btr_x values are written per zone only when adjacent zones are not calculated
            ' analytically; the restore uses the same condition.
            If CopertureCariche IsNot Nothing AndAlso Not ClGlobal.prog.boolAnalitico_ZoneConfinanti Then

                For Each idZona In CopertureCariche.Keys
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_ZNR(idZona, CopertureCariche.Item(idZona).Item1)
                Next

            End If


        End If


        'CALCOLO
        'L'oggetto involucro viene ricaricato e aggiornato. Necessita di Scenari!
        'Vado ad aggiornare l'involocro e pongo MostraMessaggi a False
        involucroOrario =
            New clInvolucro_2017(ClGlobal.edificio, ClGlobal.prog, pFoldertemp, GUID_Selezionata,
                                 ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO,
                                 ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO)
        ' Progress controls are attached before the calculation, and DoEvents lets the form
        ' repaint before the long run starts.
        involucroOrario.MostraStato = True
        involucroOrario.progressBar = Progressobar
        involucroOrario.lblStato = lblInfo
        Application.DoEvents()

        ' The improved run passes the collected valve file, ventilation flag, films, shadings and
        ' closures to the envelope. Dictionaries that are still Nothing are passed as Nothing.
        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            involucroOrario.GUID_SCENARIO_2013 = pGUID_SCENARIO_2013
            involucroOrario.StoCalcolandoScenario_Migliorato = True
            involucroOrario.StoCalcolandoScenario_Raggiungibile = StoCalcolandoScenarioRAGGIUNGIBILE

            involucroOrario.CONFRONTA_fileValvoleRegolazione = fileValvoleRegolazione
            involucroOrario.CONFRONTA_VentilazioneMeccanica = HoVentilazioneMeccanica

            involucroOrario.CONFRONTA_PellicoleSolari = PellicoleDaApplicare
            involucroOrario.CONFRONTA_Schermatura = SchermatureDaApplicare
            involucroOrario.CONFRONTA_Chiusura = ChiusureDaApplicare
        End If

        ' involucroOrario is a field because MotoreOrario_SettaDatiZona later reads it to import
        ' each zone's structures into the engine.
        involucroOrario.CaricaDati_e_Calcola(Nothing)

        ' Without a ventilation plant, the envelope results are copied from the effective
        ' calculation instead of being recomputed. The improved run passes the scenario GUID, and
        ' the current-state run calls the short overload.
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            'tipologie con centrale non presente per definizione.
            If QuestoEilCalcolo_ScenarioMIGLIORATO Then

                'Copertura impianto dal riferimento
                mdRisultati11300.CopiaInvolucro_EffettivoRiferimento(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO,
                                                                   ClGlobal.E_QUANTO_CALCOLO.Tutto, GUID_Selezionata,
                                                                   False,
                                                                   False,
                                                                   True,
                                                                   False,
                                                                   pGUID_SCENARIO_2013,
                                                                   False)
            Else

                mdRisultati11300.CopiaInvolucro_EffettivoRiferimento(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

            End If

        Else

            ' A second envelope object is built on ClGlobal.folderTemp with the same scenario
            ' settings and computed in place; it is not kept after this block.
            Dim InvolucroSemplificato As New clInvolucro_2017(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp,
                                                       GUID_Selezionata,
                                          ClGlobal.E_QUANTO_CALCOLO.Tutto,
                                          ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO,
                                          ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO)

            InvolucroSemplificato.MostraStato = True
            InvolucroSemplificato.progressBar = Progressobar
            InvolucroSemplificato.lblStato = lblInfo
            Application.DoEvents()
            If QuestoEilCalcolo_ScenarioMIGLIORATO Then
                InvolucroSemplificato.GUID_SCENARIO_2013 = pGUID_SCENARIO_2013
                InvolucroSemplificato.StoCalcolandoScenario_Migliorato = True
                InvolucroSemplificato.StoCalcolandoScenario_Raggiungibile = StoCalcolandoScenarioRAGGIUNGIBILE

                InvolucroSemplificato.CONFRONTA_fileValvoleRegolazione = fileValvoleRegolazione
                InvolucroSemplificato.CONFRONTA_VentilazioneMeccanica = HoVentilazioneMeccanica

                InvolucroSemplificato.CONFRONTA_PellicoleSolari = PellicoleDaApplicare
                InvolucroSemplificato.CONFRONTA_Schermatura = SchermatureDaApplicare
                InvolucroSemplificato.CONFRONTA_Chiusura = ChiusureDaApplicare
            End If
            InvolucroSemplificato.CaricaDati_e_Calcola(Nothing)

        End If

        ' A scheduling substitution loads the schedule from the scenario-specific file named from
        ' the temp folder and scenario GUID. Otherwise the global schedule is used.
        ' schedulingOrario must be set here, before the engine runs, because
        ' MotoreOrario_SettaDatiZona builds each zone's schedule from it.
        If Hoschedulinganalitico Then
            schedulingOrario = New Archivi.DIAGNOSI.clSchedulings
            Dim fileName As String = Archivi.DIAGNOSI.clSchedulings.GetNomeFilePerConfronta(ClGlobal.folderTemp, pGUID_SCENARIO_2013)
            schedulingOrario.Load(fileName)
        Else
            schedulingOrario = ClGlobal.getScheduling()
        End If


        ' Climate data are imported into the engine first, and an engine is obtained from the temp
        ' folder only if MotoreOrario is still Nothing afterwards.
        ctrRisultati_MotoreOrario.Climate_ImportaDatiTERMOLOG(MotoreOrario, True, True, False)
        If MotoreOrario Is Nothing Then MotoreOrario = ClGlobal.getMotoreH(
            pFoldertemp)
        ' The shading dictionary is created only by an E_SCHERMATURE substitution, so this flag is
        ' True exactly when the improved scenario has one.
        MotoreOrario.CONFRONTA_HoSchermature = SchermatureDaApplicare IsNot Nothing
        ' Runs the hourly engine, which calls back into the handlers below for each zone.
        MotoreOrario_Evaluate()


        'Fase 2 : Calcolo Impianto
        'Determinazione EPH da sistemi
        PrestazioneClimatizzatore11300 = New cl11300_2017(
            GUID_Selezionata,
            pEdificio,
            ClGlobal.prog,
            pFoldertemp,
            ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO,
            STATODIFATTO_ImpiantoTerm, STATODIFATTO_Involucro, If(QuestoEilCalcolo_ScenarioMIGLIORATO, True, False))
        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            PrestazioneClimatizzatore11300.GUID_SCENARIO_2013 = pGUID_SCENARIO_2013
            PrestazioneClimatizzatore11300.StoCalcolandoScenario_Migliorato = True
            PrestazioneClimatizzatore11300.StoCalcolandoScenario_Raggiungibile = StoCalcolandoScenarioRAGGIUNGIBILE
            PrestazioneClimatizzatore11300.CONFRONTA_fileValvoleRegolazione = fileValvoleRegolazione
            PrestazioneClimatizzatore11300.CONFRONTA_VentilazioneMeccanica = HoVentilazioneMeccanica

            ' Interior and exterior before/after lighting efficiencies, plus the two interior
            ' control codes, are handed to the plant calculation only when a relamping
            ' substitution exists.
            If HoRelamping Then
                PrestazioneClimatizzatore11300.CONFRONTA_Relamping_Interno = Relamping_Interno
                PrestazioneClimatizzatore11300.CONFRONTA_EfficienzaRELAMPINGInterno_prima = Relamping_Interno_Efficienza_Prima
                PrestazioneClimatizzatore11300.CONFRONTA_EfficienzaRELAMPINGInterno_dopo = Relamping_Interno_Efficienza_Dopo
                PrestazioneClimatizzatore11300.CONFRONTA_Relamping_Interno = Relamping_Interno

                PrestazioneClimatizzatore11300.CONFRONTA_EfficienzaRELAMPINGEsterno_prima = Relamping_Esterno_Efficienza_Prima
                PrestazioneClimatizzatore11300.CONFRONTA_EfficienzaRELAMPINGEsterno_dopo = Relamping_Esterno_Efficienza_Dopo
                PrestazioneClimatizzatore11300.CONFRONTA_Relamping_Esterno = Relamping_Esterno

                'nuova efficienza
                PrestazioneClimatizzatore11300.CONFRONTA_EfficienzaRELAMPINGInterno_Controllo = Relamping_SistemaControlloPresenza_Interno
                PrestazioneClimatizzatore11300.CONFRONTA_EfficienzaRELAMPINGInterno_LuceArtificiale = Relamping_SistemaControllo_IlluminazioneArtificiale_Interno
            End If

            If PellicoleDaApplicare IsNot Nothing Then
                PrestazioneClimatizzatore11300.CONFRONTA_PellicoleSolari = PellicoleDaApplicare
            End If

            If SchermatureDaApplicare IsNot Nothing Then
                PrestazioneClimatizzatore11300.CONFRONTA_Schermatura = SchermatureDaApplicare
            End If

            If ChiusureDaApplicare IsNot Nothing Then
                PrestazioneClimatizzatore11300.CONFRONTA_Chiusura = ChiusureDaApplicare
            End If

            'porto a posto che l'utente ha fatto la contabilizzazione
            PrestazioneClimatizzatore11300.CONFRONTA_SistemaContabilizzazione = HoContabilizzazione
        End If

        PrestazioneClimatizzatore11300.MostraStato = True
        PrestazioneClimatizzatore11300.progressBar = Progressobar
        PrestazioneClimatizzatore11300.lblStato = lblInfo
        PrestazioneClimatizzatore11300.MostraStato = True

        ' The envelope instance for the plant calculation comes from the hourly engine results, so
        ' MotoreOrario_Evaluate must have run before this line.
        PrestazioneClimatizzatore11300.istanzaINVOLUCRO = mdRisultati11300.CalcolaInvolucro_Orario(MotoreOrario, Progressobar, lblInfo)
        PrestazioneClimatizzatore11300.CaricamentoDati_CalcoloIMPIANTO()
        ' The plant object is released once its calculation is done; its results are read by the
        ' next call.
        PrestazioneClimatizzatore11300 = Nothing


        ' Results are read while the substitutions are still applied; the restore steps run only
        ' after this.
        CalcolaIntervento2013_Legge90_LeggiRisultati(QuestoEilCalcolo_ScenarioMIGLIORATO, Scenario)

        'RIPOSIZIONE VALORI SOSTITUTI
        If QuestoEilCalcolo_ScenarioMIGLIORATO Then

            ' Restore mirrors the apply loops with the same parallel lists and indices. Generators
            ' are restored here before solar, while apply handled solar first.
            If HoSostituitoGeneratori Then
                For i As Integer = 0 To ListaGeneratoriPrima.Count - 1
                    'Devo spostare tutte le grandezze richieste
                    Archivi.Certificazione.Scenari.RimettoAPosto_HoSostituitoGeneratori_2013(pEdificio,
                                                                                             ListaCentraliDaSostituire.
                                                                                                 Item(i),
                                                                                             ListaCentraliNuove.
                                                                                                 Item(i),
                                                                                             ListaGeneratoriPrima.
                                                                                                 Item(i),
                                                                                             ListaImpiantoGeneratoriPrima.
                                                                                                 Item(i))
                Next
            End If

            If HoSolareTermico Then
                For i As Integer = 0 To ListaImpiantoPrima.Count - 1
                    'Devo spostare tutte le grandezze richieste
                    Archivi.Certificazione.Scenari.RimettoAPosto_HoInstallatoTermico_Foto_2013(pEdificio, pFoldertemp,
                                                                                               ListaImpiantoPrima.Item(i))
                Next
            End If

            If Hopompecircazioneanalitico Then
                ' Pump restore takes only the building, not the list of changed systems.
                Archivi.Certificazione.Scenari.RimettoAPosto_PompeCirc(pEdificio)
            End If

            If HoSostituitoUTA Then
                'ho messo anche un controllo sui rendimenti per verificare che ce ne sia uno
                For i As Integer = 0 To listaIDUTADaSostituire.Count - 1
                    Archivi.Certificazione.Scenari.RimettoAPosto_HoSostituitoUTA(pEdificio,
                                                                                 listaIDUTADaSostituire.Item(i),
                                                                                 listaID_UTADaSostituire_UTA_CENTRALE_Nuova.
                                                                                     Item(i))
                Next
            End If

            If BACSPrimaSostituzione IsNot Nothing Then
                ' The saved clone and the captured flag put back the project's BACS state from
                ' before the scenario.
                pProgettoCorrente.BACS = BACSJustSaved
                pProgettoCorrente.EdificioNonDotatoDiSistemi_BACS = HoBACS_EraStato_NonDotato
            End If

            ' Restore goes through the same apply routine, this time with Item2, the btrxZNR read
            ' before the change.
            If CopertureCariche IsNot Nothing AndAlso Not ClGlobal.prog.boolAnalitico_ZoneConfinanti Then
                For Each idZona In CopertureCariche.Keys
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_ZNR(idZona,
                                                                           CopertureCariche.Item(idZona).Item2)
                Next
            End If

        End If


    End Sub

    ''' <summary>
    ''' Handlers are attached just for one evaluate call and removed in Finally even if it throws.
    ''' Without the removal, each later call would add another subscription and every event would
    ''' reach the handlers more than once.
    ''' </summary>
    Private Sub MotoreOrario_Evaluate()
        AddHandler MotoreOrario.Inizio, AddressOf MotoreOrario_Inizio
        AddHandler MotoreOrario.StepCalcolo, AddressOf MotoreOrario_StepCalcolo
        AddHandler MotoreOrario.SettaDatiZona, AddressOf MotoreOrario_SettaDatiZona
        AddHandler MotoreOrario.Finito, AddressOf MotoreOrario_Finito

        Try
            MotoreOrario.evaluate()
        Finally
            RemoveHandler MotoreOrario.Inizio, AddressOf MotoreOrario_Inizio
            RemoveHandler MotoreOrario.StepCalcolo, AddressOf MotoreOrario_StepCalcolo
            RemoveHandler MotoreOrario.SettaDatiZona, AddressOf MotoreOrario_SettaDatiZona
            RemoveHandler MotoreOrario.Finito, AddressOf MotoreOrario_Finito
        End Try
    End Sub

    Private Sub MotoreOrario_Finito()
    End Sub

    ''' <summary>
    ''' Called at the start of each zone. It sets the label to "unit name - zone name" and sizes the
    ''' bar to the engine's hour count with a step of 500. For example, 8760 hours are covered in 18
    ''' steps. If the zone or unit lookup fails, the Dim is skipped, identZona stays Nothing and the
    ''' label shows only the base text.
    ''' </summary>
    Private Sub MotoreOrario_Inizio(ByVal idZona As Integer)
        On Error Resume Next

        Dim identZona = String.Format("{0} - {1}", ClGlobal.edificio.UnitàImmobiliari.Find(
        ClGlobal.prog.IstanzaProprieta.Zone(idZona).GUIDUI_ZR).Nome,
        ClGlobal.prog.IstanzaProprieta.Zone(idZona).Nome)

        StepProgress.LabelStato.Text = My.Resources.Resources.Calcolo_in_corso & identZona
        StepProgress.Progress.Maximum = MotoreOrario.HoursCount
        StepProgress.Progress.Value = 0
        StepProgress.Progress.Step = 500
        StepProgress.Progress.Refresh()
    End Sub

    ''' <summary>
    ''' The maximum is resynced to HoursCount before each step, in case the engine's hour count
    ''' differs from the value set in MotoreOrario_Inizio.
    ''' </summary>
    Private Sub MotoreOrario_StepCalcolo(max As Integer, stepattuale As Integer)
        On Error Resume Next

        'anche se il numerod i ore non cambia non faccio controllo
        If StepProgress.Progress.Maximum <> MotoreOrario.HoursCount Then
            StepProgress.Progress.Maximum = MotoreOrario.HoursCount
        End If

        StepProgress.Progress.PerformStep()
        StepProgress.Progress.Refresh()
    End Sub

    ''' <summary>
    ''' Called by the engine for each zone. skipCalcolo is forced to False, so no zone is skipped.
    ''' The engine then receives general data from the selected scenario, structures from the
    ''' involucroOrario field, and the schedule from the schedulingOrario field; both fields are set
    ''' by Calcola_SingoloScenario_Orario before the engine is evaluated.
    ''' </summary>
    Private Sub MotoreOrario_SettaDatiZona(ByRef motore As clEN_ISO_DIS_52016, ByRef skipCalcolo As Boolean, idZona As Integer, GUIDZona As String)
        On Error Resume Next

        skipCalcolo = False
        frmMotoreOrario_PreCalcolo.ImportaDatiGeneraliTERMOLOG(motore, idZona, pScenarioSelezionatoDallUtente, "")
        'ImportaDati
        frmMotoreOrario_PreCalcolo.ImportaStruttureTERMOLOG(motore, idZona, involucroOrario, GUIDZona)
        ctrRisultati_MotoreOrario.CostruisciSchedule(motore, schedulingOrario)
    End Sub


    ''' <summary>
    ''' Builds the print list from the tree's nodes, each node Name being looked up in pScenari, in
    ''' tree order. With an empty tree, the collection loads its own scenarios through Carica
    ''' instead. Under On Error Resume Next, a node whose Add fails is skipped.
    ''' </summary>
    Public Function GetScenariStampa() As Archivi.Certificazione.Scenari
        On Error Resume Next

        Dim scenariStampa As New Archivi.Certificazione.Scenari(GUID_Selezionata, pFoldertemp)

        For Each NodoScenario As Node In AlberoCorrente.Nodes

            scenariStampa.Add(pScenari.Find(NodoScenario.Name))
        Next

        If AlberoCorrente.Nodes.Count = 0 Then
            'scelta pincipale non fatta
            scenariStampa.Carica(True, "")
        End If

        Return scenariStampa
    End Function

End Class
