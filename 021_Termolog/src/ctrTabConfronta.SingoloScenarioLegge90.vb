' Computes one scenario, either the existing state or an improved one, by applying the
' substitutions of pScenarioSelezionatoDallUtente to the shared pEdificio and pProgettoCorrente
' objects, running several calculation passes, reading the results, and then undoing the changes.
' The loop over Sostituzioni only gathers data into local lists, dictionaries and flags. The
' Archivi.Certificazione.Scenari apply helpers then change the building. Each pass creates a fresh
' cl11300_2017, copies the gathered settings onto it, loads data and drops it.
' CalcolaIntervento2013_Legge90_LeggiRisultati then reads the results into Scenario. The
' RimettoAPosto helpers and the saved original values put the building back, so the next scenario
' calculated on the same objects starts from the unchanged state.
Imports System.Data.SqlServerCe
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.ArchiviUI
Imports Termolog.Archivi
Imports Termolog.Archivi.Certificazione
Imports Termolog.Archivi.Certificazione.Scenario
Imports Termolog.Strumenti.Programma
Imports Termolog.Strumenti
Imports Termolog.Interventi.Generic
Imports Termolog.Computi

Partial Public Class ctrTabConfronta
    Inherits UserControl

#Region " Procedure comuni A TUTTI GLI SCENARI"


    ''' <summary>
    ''' viene calcolato lo scenario di miglioria
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Calcola_SingoloScenario_Legge90(ByVal QuestoEilCalcolo_ScenarioMIGLIORATO As Boolean, _
                                         ByVal StoCalcolandoScenarioRAGGIUNGIBILE As Boolean, _
                                         ByVal Progressobar As ProgressBarX, ByVal lblInfo As Label, ByRef Scenario As Scenario)
        ' With this statement, a runtime error continues at the next statement instead of leaving
        ' the method. A failed apply call, a missing dictionary key or a duplicate Add therefore
        ' does not stop the later restore steps, but a pass may run on partly applied changes
        ' without any report.
        On Error Resume Next

        ' A single variable is reused for up to four passes. Each pass assigns a new instance and
        ' sets it to Nothing after DistruggiImmagini, so no pass sees settings left by the one
        ' before.
        Dim cl11300_2016 As cl11300_2017
        ' Both strings are set to the same value below and are passed unchanged to every
        ' constructor in this method.
        Dim OBmigliorato, OBtipico As String
        Dim SostituitoGeneratore As Boolean

        ' The four generator lists below are parallel. Each index describes one central
        ' replacement, and every add at the E_GENERATORE case writes to all four, so the loops at
        ' the apply and restore steps can read them with the same index.
        Dim SostituitoImpiantoSI_NO, SostituitoGeneratoriSI_NO, SostituitoCentraleTermica_AltriContributiSI_No As List(Of String)
        Dim GUIDCentraleTermica_CENTRALETERMICA, SostituitoCentraleTermica_Autoproduzione As List(Of String)
        Dim SostituitoPompeImpianto As Boolean
        ' The key is the GUID of the heating or cooling circuit. The tuple carries the
        ' substitution's Ausiliari_Funzionamento (Item1) and Ausiliari_Potenza (Item2) for the
        ' pump apply step.
        Dim SostituitoPompe As Dictionary(Of String, Tuple(Of Integer, Double))
        Dim SostituitoUTA As Boolean
        ' These are parallel lists of the UTA central to replace and its new central. They are
        ' filled together and only when the old GUID is new, so both always have the same length.
        Dim GUIDCentraleTermica_UTA, GUIDCentraleTermica_UTA_Nuova As List(Of String)

        Dim FilePRIMO, FileValvoleRegolazione As String
        Dim SostuituitoSolareTermico, SostituitoFotovoltaico As Boolean
        Dim SostituitoSistemaVentilazione, SostituitoSistemaVentilazione_Ex As Boolean
        Dim VoglioInstallareRelamping As Boolean
        Dim Relamping_Esterno, Relamping_Interno As Boolean
        Dim Relamping_Interno_Efficienza_Prima, Relamping_Interno_Efficienza_Dopo As Double
        Dim Relamping_Esterno_Efficienza_Prima, Relamping_Esterno_Efficienza_Dopo As Double
        Dim Relamping_SistemaControlloPresenza_Interno, Relamping_SistemaControllo_IlluminazioneArtificiale_Interno As Integer

        '''''''''''''''''''''''''''''''''''''''''''''
        'ACCUMULO DI CONTRIBUTI CHE SFRUTTERNN IL NUOVO PROGETTO CREATO GLI IMPIANTI ESISTENTI
        Dim SostituitoPellicoleSolari As Dictionary(Of String, ApplicazionePellicola)
        Dim SostituitoSchermature As Dictionary(Of String, SostituzioneSchermatura)
        Dim SostituitoChiusure As Dictionary(Of String, SostituzioneChiusura)


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'SISTEMA DI CONTABILIZZAZIONE
        Dim SostituitoSistemaDiContabilizzazione As Boolean
        Dim EdificioNonDotatoDiSistemi_BACS_Ex As Boolean

        ' BACS holds the system chosen in the scenario. BACSEsistente receives a clone of the
        ' project's current system before it is replaced, and that clone is put back after the
        ' results are read.
        Dim BACS As Archivi.BACS.BACS = Nothing
        Dim BACSEsistente As Archivi.BACS.BACS = Nothing

        ' The key is a zone ID. Item1 is the btrx value from the scenario input, and Item2 is the
        ' zone's value read before any change, used later to restore it.
        Dim Sostituitobtrx As Dictionary(Of Integer, Tuple(Of Double, Double))



        '''''''''''''''''''''
        'PER OGNI SOSTITUZIONE
        If QuestoEilCalcolo_ScenarioMIGLIORATO AndAlso Scenario.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO Then
            ' An improved scenario of type PROGETTO is handled entirely by
            ' Calcola_ProgettoEsterno. None of the collection, apply, calculation or restore steps
            ' below run for it.
            Calcola_ProgettoEsterno(Progressobar, lblInfo, Scenario)
            Exit Sub
        End If

        ' The GUID is taken from pScenarioSelezionatoDallUtente and not from the Scenario
        ' argument. Every improved pass copies it into GUID_SCENARIO_2013.
        pGUID_SCENARIO_2013 = pScenarioSelezionatoDallUtente.GUID 'imposto lo scenario ESTERNO o INTERNO

        OBmigliorato = "STATODIFATTO"
        OBtipico = "STATODIFATTO"


        ' The lists and the pump dictionary are created on every call, including base
        ' calculations. The apply and restore loops can then read their counts without null
        ' checks.
        SostituitoImpiantoSI_NO = New List(Of String)
        SostituitoGeneratoriSI_NO = New List(Of String)
        SostituitoCentraleTermica_AltriContributiSI_No = New List(Of String)
        GUIDCentraleTermica_CENTRALETERMICA = New List(Of String)
        SostituitoCentraleTermica_Autoproduzione = New List(Of String)

        SostituitoPompe = New Dictionary(Of String, Tuple(Of Integer, Double))

        GUIDCentraleTermica_UTA = New List(Of String)
        GUIDCentraleTermica_UTA_Nuova = New List(Of String)

        FilePRIMO = ""

        'RECUPERO SE PUO' ESSERE INVIATO IL FILE IMPIANTO ASSISTITO
        FileValvoleRegolazione = ""

        SostituitoPellicoleSolari = Nothing
        SostituitoSchermature = Nothing
        SostituitoChiusure = Nothing

        Sostituitobtrx = Nothing

        If QuestoEilCalcolo_ScenarioMIGLIORATO = True Then
            ' This loop only records what each substitution asks for. Nothing in the building
            ' changes until the apply blocks after the loop, so the order of substitutions in the
            ' list matters only where a later one overwrites an earlier value. This happens for
            ' valves and relamping, where the last one wins, and for BACS.
            For indice As Integer = 0 To pScenarioSelezionatoDallUtente.Sostituzioni.Count - 1
                Select Case pScenarioSelezionatoDallUtente.Sostituzioni(indice).Tipo
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE

                        'PER OGNI GNERATORE VIENE SPECIFICATO SE E' UNA CENTRALE TERMICA
                        'che si trova o meno su un UTA o impianto
                        SostituitoGeneratore = True

                        ' These three adds, plus the one two lines below, run even when the
                        ' centrals are not found. The lists stay aligned, but the apply call for
                        ' that index then receives GUIDs with no matching central.
                        SostituitoGeneratoriSI_NO.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).StatoGeneratori)
                        SostituitoCentraleTermica_AltriContributiSI_No.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).StatoImpianto)
                        GUIDCentraleTermica_CENTRALETERMICA.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDCentraleDaSostuire)

                        SostituitoCentraleTermica_Autoproduzione.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDCentraleNuova)


                        Dim GuidCentraleTermicaDaSostituire As Archivi.cl_CentraleTermica = pEdificio.CentraliTermiche.Find(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDCentraleDaSostuire)
                        Dim GuidCentraleTermicaNuova As Archivi.cl_CentraleTermica = pEdificio.CentraliTermiche.Find(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDCentraleNuova)

                        ' The substitution is marked valid first. It is marked invalid, with a
                        ' note for the user, only if either the old or the new central can no
                        ' longer be found in pEdificio.CentraliTermiche.
                        pScenarioSelezionatoDallUtente.Sostituzioni(indice).SostituzioneValida = True

                        If GuidCentraleTermicaNuova Is Nothing OrElse GuidCentraleTermicaDaSostituire Is Nothing Then
                            pScenarioSelezionatoDallUtente.Sostituzioni(indice).SostituzioneValida = False
                            pScenarioSelezionatoDallUtente.Sostituzioni(indice).Note = "La centrale dell'intervento non esiste più: elimina e ricrea l'intervento"
                        End If

                        If GuidCentraleTermicaDaSostituire IsNot Nothing AndAlso GuidCentraleTermicaNuova IsNot Nothing Then
                            ' A hybrid central carries a linked fan-coil central in GuidIbrida.
                            ' When both linked centrals exist, the pair is appended as a second
                            ' entry of the parallel lists with the same status values. For
                            ' example, replacing hybrid A with B, where A links to A2 and B links
                            ' to B2, gives CENTRALETERMICA = [A, A2] and Autoproduzione = [B, B2],
                            ' so the apply loop runs twice.
                            If GuidCentraleTermicaDaSostituire.Ibrida Then
                                Dim CentraleVentilConvettoreDaSostituire As Termolog.Archivi.cl_CentraleTermica = pEdificio.CentraliTermiche.Find(GuidCentraleTermicaDaSostituire.GuidIbrida)
                                Dim CentraleVentilConvettoreSostituente As Termolog.Archivi.cl_CentraleTermica = pEdificio.CentraliTermiche.Find(GuidCentraleTermicaNuova.GuidIbrida)

                                If CentraleVentilConvettoreDaSostituire IsNot Nothing AndAlso CentraleVentilConvettoreSostituente IsNot Nothing Then
                                    GUIDCentraleTermica_CENTRALETERMICA.Add(CentraleVentilConvettoreDaSostituire.GUID)
                                    SostituitoCentraleTermica_Autoproduzione.Add(CentraleVentilConvettoreSostituente.GUID)

                                    SostituitoGeneratoriSI_NO.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).StatoGeneratori)
                                    SostituitoCentraleTermica_AltriContributiSI_No.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).StatoImpianto)
                                End If

                            End If
                        End If


                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        ' A single substitution can set both solar flags. StatoImpianto is added
                        ' once per substitution whatever the flags are, and the solar apply loop
                        ' runs once per added entry.
                        If pScenarioSelezionatoDallUtente.Sostituzioni(indice).isSolareTermico Then
                            SostuituitoSolareTermico = True
                        End If
                        If pScenarioSelezionatoDallUtente.Sostituzioni(indice).isSolareFotovoltaico Then
                            SostituitoFotovoltaico = True
                        End If
                        SostituitoImpiantoSI_NO.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).StatoImpianto)

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                        'la prima volta in item10 genera il file della miglioria del sistema di emisisone 
                        'in merito l'installazione di valvole termostatiche
                        FileValvoleRegolazione = Path.Combine(Archivi.ClGlobal.folderTemp, Path.GetFileName(pScenarioSelezionatoDallUtente.Sostituzioni(indice).fileValvoleRegolazione))


                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                        SostituitoSistemaVentilazione = True
                        ' The project's original no-ventilation flag is captured here, before the
                        ' apply block clears it, so the restore step can put the same value back.
                        SostituitoSistemaVentilazione_Ex = pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                        ' Every relamping field is overwritten on each RELAMPING substitution, so
                        ' with more than one the last one's values are sent to the calculator.
                        ' They are sent only when this flag is set.
                        VoglioInstallareRelamping = True

                        Relamping_Esterno = pScenarioSelezionatoDallUtente.Sostituzioni(indice).Relamping_Esterno

                        Relamping_Esterno_Efficienza_Dopo = pScenarioSelezionatoDallUtente.Sostituzioni(indice).Relamping_Esterno_Efficienza_Dopo
                        Relamping_Esterno_Efficienza_Prima = pScenarioSelezionatoDallUtente.Sostituzioni(indice).Relamping_Esterno_Efficienza_Prima

                        Relamping_SistemaControlloPresenza_Interno = pScenarioSelezionatoDallUtente.Sostituzioni(indice).Relamping_SistemaControlloPresenza_Interno
                        Relamping_SistemaControllo_IlluminazioneArtificiale_Interno = pScenarioSelezionatoDallUtente.Sostituzioni(indice).Relamping_SistemaControllo_IlluminazioneArtificiale_Interno
                        Relamping_Interno = pScenarioSelezionatoDallUtente.Sostituzioni(indice).Relamping_Interno
                        Relamping_Interno_Efficienza_Dopo = pScenarioSelezionatoDallUtente.Sostituzioni(indice).Relamping_Interno_Efficienza_Dopo
                        Relamping_Interno_Efficienza_Prima = pScenarioSelezionatoDallUtente.Sostituzioni(indice).Relamping_Interno_Efficienza_Prima

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        SostituitoPompeImpianto = True
                        ' Heating and cooling circuits get separate keys with the same tuple. For
                        ' example, heating "H1" and cooling "C1" with Funzionamento 2 and Potenza
                        ' 0.05 both map to (2, 0.05). A second substitution for the same GUID
                        ' makes Add fail, and under the error handler the first entry is kept.
                        If Not String.IsNullOrEmpty(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDSI_H_DaSostituire) Then
                            SostituitoPompe.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDSI_H_DaSostituire, New Tuple(Of Integer, Double)(pScenarioSelezionatoDallUtente.Sostituzioni(indice).Ausiliari_Funzionamento, pScenarioSelezionatoDallUtente.Sostituzioni(indice).Ausiliari_Potenza))
                        End If
                        If Not String.IsNullOrEmpty(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDSI_C_DaSostituire) Then
                            SostituitoPompe.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDSI_C_DaSostituire, New Tuple(Of Integer, Double)(pScenarioSelezionatoDallUtente.Sostituzioni(indice).Ausiliari_Funzionamento, pScenarioSelezionatoDallUtente.Sostituzioni(indice).Ausiliari_Potenza))
                        End If

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                        If SostituitoPellicoleSolari Is Nothing Then SostituitoPellicoleSolari = New Dictionary(Of String, ApplicazionePellicola)
                        ' Scope 0 stores the film once under one common key for the whole
                        ' envelope. Any other scope stores it per element name from Estensione.
                        ' The first substitution to claim a key keeps it. For example, {W1,W2}
                        ' with film P1 and then {W2,W3} with P2 gives W1:P1, W2:P1, W3:P2.
                        If pScenarioSelezionatoDallUtente.Sostituzioni(indice).EstensioneIntervento = 0 Then 'Ambito applicazione = Facciate e coperture e progetto edificio
                            If Not SostituitoPellicoleSolari.ContainsKey("") Then
                                SostituitoPellicoleSolari.Add("", pScenarioSelezionatoDallUtente.Sostituzioni(indice).Pellicola)
                            End If
                        Else
                            For Each Str As String In pScenarioSelezionatoDallUtente.Sostituzioni(indice).Estensione
                                If Not SostituitoPellicoleSolari.ContainsKey(Str) Then
                                    SostituitoPellicoleSolari.Add(Str, pScenarioSelezionatoDallUtente.Sostituzioni(indice).Pellicola)
                                End If
                            Next
                        End If

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                        ' This uses the same scope and first-wins keying as the films, applied to
                        ' shading replacements.
                        If SostituitoSchermature Is Nothing Then SostituitoSchermature = New Dictionary(Of String, SostituzioneSchermatura)
                        If pScenarioSelezionatoDallUtente.Sostituzioni(indice).EstensioneIntervento = 0 Then
                            If Not SostituitoSchermature.ContainsKey("") Then
                                SostituitoSchermature.Add("", pScenarioSelezionatoDallUtente.Sostituzioni(indice).Schermatura)
                            End If
                        Else
                            For Each Str As String In pScenarioSelezionatoDallUtente.Sostituzioni(indice).Estensione
                                If Not SostituitoSchermature.ContainsKey(Str) Then
                                    SostituitoSchermature.Add(Str, pScenarioSelezionatoDallUtente.Sostituzioni(indice).Schermatura)
                                End If
                            Next
                        End If

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                        ' This uses the same scope and first-wins keying as the films, applied to
                        ' closure replacements.
                        If SostituitoChiusure Is Nothing Then SostituitoChiusure = New Dictionary(Of String, SostituzioneChiusura)
                        If pScenarioSelezionatoDallUtente.Sostituzioni(indice).EstensioneIntervento = 0 Then
                            If Not SostituitoChiusure.ContainsKey("") Then
                                SostituitoChiusure.Add("", pScenarioSelezionatoDallUtente.Sostituzioni(indice).Chiusura)
                            End If
                        Else
                            For Each Str As String In pScenarioSelezionatoDallUtente.Sostituzioni(indice).Estensione
                                If Not SostituitoChiusure.ContainsKey(Str) Then
                                    SostituitoChiusure.Add(Str, pScenarioSelezionatoDallUtente.Sostituzioni(indice).Chiusura)
                                End If
                            Next
                        End If

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                        ' This flag reaches the calculator only in the second pass. The other
                        ' passes set CONFRONTA_SistemaContabilizzazione to False.
                        SostituitoSistemaDiContabilizzazione = True

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        SostituitoUTA = True

                        ' An UTA central already listed is skipped, so a later substitution for
                        ' the same central cannot replace it a second time with a different new
                        ' central.
                        If Not GUIDCentraleTermica_UTA.Contains(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDCentraleDaSostuire) Then
                            GUIDCentraleTermica_UTA.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDCentraleDaSostuire)
                            GUIDCentraleTermica_UTA_Nuova.Add(pScenarioSelezionatoDallUtente.Sostituzioni(indice).GUIDCentraleNuova)
                        End If

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                        BACS = pScenarioSelezionatoDallUtente.Sostituzioni(indice).BACS
                        ' The original flag is saved before the apply block sets it to False, for
                        ' the restore step.
                        EdificioNonDotatoDiSistemi_BACS_Ex = pProgettoCorrente.EdificioNonDotatoDiSistemi_BACS
                    ' These two substitution types are accepted but gather nothing here, so they
                    ' have no effect on this calculation.
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                        If Sostituitobtrx Is Nothing Then Sostituitobtrx = New Dictionary(Of Integer, Tuple(Of Double, Double))
                        If pScenarioSelezionatoDallUtente.Sostituzioni(indice).BtrxZNR IsNot Nothing Then
                            If pScenarioSelezionatoDallUtente.Sostituzioni(indice).BtrxZNR.Count > 0 Then
                                For Each cfr As SostituzioneBtrx In pScenarioSelezionatoDallUtente.Sostituzioni(indice).BtrxZNR
                                    If Not Sostituitobtrx.ContainsKey(cfr.IDZona) Then
                                        ' Item2 is read from the zone as it is now, before the ZNR
                                        ' apply step changes it. For zone 3 with input 0.5 and a
                                        ' current value of 0.8, the zone is set to 0.5 for the
                                        ' passes and back to 0.8 afterwards. A zone already
                                        ' present keeps its first pair.
                                        Sostituitobtrx.Add(cfr.IDZona, New Tuple(Of Double, Double)(cfr.Btr_x_input, Archivi.ClGlobal.prog.IstanzaProprieta.ZoneNon(cfr.IDZona).btrxZNR))
                                    End If
                                Next
                            End If
                        End If
                End Select
            Next indice


            '''''''''''''''''''''''''''

            If SostuituitoSolareTermico OrElse SostituitoFotovoltaico Then
                ' The tags are cleared before the solar and photovoltaic systems are created, so
                ' the calculation starts from a clean tag state.
                Call calcola_SingoloScenario_AzzeraTags()

                For indice As Integer = 0 To SostituitoImpiantoSI_NO.Count - 1
                    'questa procedura crea il solare termico e fotovoltaico
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_HoInstallatoTermico_Foto_2013(pEdificio, pFoldertemp, _
                                                                                         SostituitoImpiantoSI_NO(indice))
                Next
            End If



            '''''''''''''''''''''''''''
            'crea un nuovo generatore 

            If SostituitoGeneratore Then
                ' The four generator lists are read at the same index. The count comes from
                ' SostituitoGeneratoriSI_NO, which grows in step with the other three.
                For indice As Integer = 0 To SostituitoGeneratoriSI_NO.Count - 1
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_HoSostituitoGeneratori_2013(pEdificio, GUIDCentraleTermica_CENTRALETERMICA(indice), _
                                                                                                SostituitoCentraleTermica_Autoproduzione(indice), _
                                                                                                SostituitoGeneratoriSI_NO(indice), _
                                                                                                SostituitoCentraleTermica_AltriContributiSI_No(indice))
                Next
            End If

            ''''''''''''''''''''''''''''''
            'CIRCOLATORE

            If SostituitoPompeImpianto Then
                ' Each collected circuit is updated with its own operating value and power. The
                ' restore step later takes only the building and resets every pump in one call.
                For Each GuidCircolatore As String In SostituitoPompe.Keys
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_PompeCirc(pEdificio, GuidCircolatore, SostituitoPompe(GuidCircolatore).Item1, SostituitoPompe(GuidCircolatore).Item2)
                Next
            End If


            '''''''''''''''''''''''''''''
            'crea una nuova uta

            If SostituitoUTA Then
                For indice As Integer = 0 To GUIDCentraleTermica_UTA.Count - 1
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_HoSostituitoUTA(pEdificio, GUIDCentraleTermica_UTA(indice), _
                                                                     GUIDCentraleTermica_UTA_Nuova(indice))
                Next
            End If


            ''''''''''''''''''''''''''''''''''''''''
            'sistema di ventilazione meccanica

            If SostituitoSistemaVentilazione Then
                ' Clearing the flag makes the passes treat the building as ventilated. The
                ' original value was saved during collection.
                pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False
            End If


            ''''''''
            'BACS
            'ASSUMO CHE IL SISTEMA BACS se scelto con codice in scenario migliorato sia il TOP della regione 
            If BACS IsNot Nothing Then
                ' The current BACS is cloned before the scenario's object replaces it, so later
                ' changes made through the project during the passes do not alter the saved
                ' original.
                BACSEsistente = DirectCast(pProgettoCorrente.BACS.Clone, Archivi.BACS.BACS)
                'imposto nuovo
                pProgettoCorrente.BACS = BACS
                pProgettoCorrente.EdificioNonDotatoDiSistemi_BACS = False
            End If

            ' Zone btrx values are changed only when adjacent zones are not calculated
            ' analytically. The restore step checks the same condition, so a value is put back
            ' only where it was changed.
            If Sostituitobtrx IsNot Nothing AndAlso Not Archivi.ClGlobal.prog.boolAnalitico_ZoneConfinanti Then
                For Each IDzona As Integer In Sostituitobtrx.Keys
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_ZNR(IDzona, Sostituitobtrx(IDzona).Item1)
                Next
            End If

        End If
        '''fine di scenario migliorato 


        'Scenario base ed esistente
        If Not QuestoEilCalcolo_ScenarioMIGLIORATO Then
            ' For base and existing-state calculations, earlier calculation files are deleted
            ' before the first pass so results from a previous run are not mixed in.
            frmTermolog.CtrHOME_Risultati_EliminaFilesCalcolo()
        End If
        '''''''''''''''
        'CALCOLO
        cl11300_2016 = New cl11300_2017(GUID_Selezionata, _
                                pEdificio, _
                                Archivi.ClGlobal.prog, _
                                pFoldertemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, _
                                OBmigliorato, _
                                OBtipico, _
                                IIf(QuestoEilCalcolo_ScenarioMIGLIORATO, True, False))
        ' Only an improved calculation gets the scenario GUID, the flags and the CONFRONTA_
        ' settings. A base pass runs with the constructor's defaults and the unchanged building.
        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            cl11300_2016.GUID_SCENARIO_2013 = pGUID_SCENARIO_2013
            cl11300_2016.StoCalcolandoScenario_Migliorato = True
            cl11300_2016.StoCalcolandoScenario_Raggiungibile = StoCalcolandoScenarioRAGGIUNGIBILE
            cl11300_2016.CONFRONTA_fileValvoleRegolazione = FileValvoleRegolazione
            cl11300_2016.CONFRONTA_VentilazioneMeccanica = SostituitoSistemaVentilazione
            If VoglioInstallareRelamping Then
                cl11300_2016.CONFRONTA_Relamping_Interno = Relamping_Interno
                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_prima = Relamping_Interno_Efficienza_Prima
                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_dopo = Relamping_Interno_Efficienza_Dopo

                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGEsterno_prima = Relamping_Esterno_Efficienza_Prima
                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGEsterno_dopo = Relamping_Esterno_Efficienza_Dopo
                cl11300_2016.CONFRONTA_Relamping_Esterno = Relamping_Esterno

                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_Controllo = Relamping_SistemaControlloPresenza_Interno
                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_LuceArtificiale = Relamping_SistemaControllo_IlluminazioneArtificiale_Interno

            End If

            ' An envelope dictionary is assigned only when it exists. When no substitution of that
            ' type was found, the calculator keeps its own default.
            If SostituitoPellicoleSolari IsNot Nothing Then cl11300_2016.CONFRONTA_PellicoleSolari = SostituitoPellicoleSolari
            If SostituitoSchermature IsNot Nothing Then cl11300_2016.CONFRONTA_Schermatura = SostituitoSchermature
            If SostituitoChiusure IsNot Nothing Then cl11300_2016.CONFRONTA_Chiusura = SostituitoChiusure
            ' In this first pass, accounting is always off. The second pass is the only one that
            ' forwards the gathered accounting flag.
            cl11300_2016.CONFRONTA_SistemaContabilizzazione = False
            cl11300_2016.CONFRONTA_SolareTermico = SostuituitoSolareTermico
            cl11300_2016.CONFRONTA_SolareFotovoltaico = SostituitoFotovoltaico

        End If

        cl11300_2016.MostraStato = True
        cl11300_2016.progressBar = Progressobar
        cl11300_2016.lblStato = lblInfo
        cl11300_2016.MostraStato = True     'di default lo metto a TRUE

        ' The tailored diagnosis event lets a listener configure the calculator before loading. It
        ' is raised in the first two passes only, not in the SuperBonus/base pass or the Trento
        ' pass.
        If Diagnosi Then RaiseEvent SettaDiagnosiTailored(cl11300_2016)
        ''''''''''''''''''''''''''''''
        'carica dati
        cl11300_2016.CaricamentoDati_CalcoloIMPIANTO()

        'ELIMINO TUTTE LE IMMAGINI, STAMPE CHE POTREBBERO ESSERE SRPECIFICHE DELLE FASI PRECEDENTI
        cl11300_2016.DistruggiImmagini()
        ' Releasing the instance right after DistruggiImmagini means the next pass cannot reuse
        ' this one's state or images.
        cl11300_2016 = Nothing


        '''''''''''''''''''''''''''''''''''
        'CALCOLO DEL PRiMARIO
        cl11300_2016 = New cl11300_2017(GUID_Selezionata, _
                                pEdificio, _
                                Archivi.ClGlobal.prog, _
                                pFoldertemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, _
                                OBmigliorato, _
                                OBtipico, _
                                IIf(QuestoEilCalcolo_ScenarioMIGLIORATO, True, False))
        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            cl11300_2016.GUID_SCENARIO_2013 = pGUID_SCENARIO_2013
            cl11300_2016.StoCalcolandoScenario_Migliorato = True
            cl11300_2016.StoCalcolandoScenario_Raggiungibile = StoCalcolandoScenarioRAGGIUNGIBILE
            cl11300_2016.CONFRONTA_fileValvoleRegolazione = FileValvoleRegolazione
            cl11300_2016.CONFRONTA_VentilazioneMeccanica = SostituitoSistemaVentilazione
            If VoglioInstallareRelamping Then
                cl11300_2016.CONFRONTA_Relamping_Interno = Relamping_Interno
                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_prima = Relamping_Interno_Efficienza_Prima
                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_dopo = Relamping_Interno_Efficienza_Dopo
                cl11300_2016.CONFRONTA_Relamping_Interno = Relamping_Interno
                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGEsterno_prima = Relamping_Esterno_Efficienza_Prima
                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGEsterno_dopo = Relamping_Esterno_Efficienza_Dopo
                cl11300_2016.CONFRONTA_Relamping_Esterno = Relamping_Esterno

                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_Controllo = Relamping_SistemaControlloPresenza_Interno
                cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_LuceArtificiale = Relamping_SistemaControllo_IlluminazioneArtificiale_Interno

            End If
            If SostituitoPellicoleSolari IsNot Nothing Then cl11300_2016.CONFRONTA_PellicoleSolari = SostituitoPellicoleSolari
            If SostituitoSchermature IsNot Nothing Then cl11300_2016.CONFRONTA_Schermatura = SostituitoSchermature
            If SostituitoChiusure IsNot Nothing Then cl11300_2016.CONFRONTA_Chiusura = SostituitoChiusure
            ' Unlike the other passes, this one sends the real accounting flag gathered from the
            ' E_CONTABILIZZAZIONE substitutions.
            cl11300_2016.CONFRONTA_SistemaContabilizzazione = SostituitoSistemaDiContabilizzazione
            cl11300_2016.CONFRONTA_SolareTermico = SostuituitoSolareTermico
            cl11300_2016.CONFRONTA_SolareFotovoltaico = SostituitoFotovoltaico

        End If

        cl11300_2016.MostraStato = True
        cl11300_2016.progressBar = Progressobar
        cl11300_2016.lblStato = lblInfo
        cl11300_2016.MostraStato = True     'di default lo metto a TRUE

        If Diagnosi Then RaiseEvent SettaDiagnosiTailored(cl11300_2016)
        cl11300_2016.CaricamentoDati_CalcoloIMPIANTO()

        'ELIMINO TUTTE LE IMMAGINI, STAMPE CHE POTREBBERO ESSERE SRPECIFICHE DELLE FASI PRECEDENTI
        cl11300_2016.DistruggiImmagini()
        cl11300_2016 = Nothing

        'ATTENZIONE SIAMO NEGLLI ONERI DI EDIFICI PUBBLICI
        'E PUBBLICI RESIDENZIALI SUPERBONUS
        If Archivi.ClGlobal.prog.SuperBonus OrElse (Not QuestoEilCalcolo_ScenarioMIGLIORATO AndAlso Not Diagnosi) Then
            cl11300_2016 = New cl11300_2017(GUID_Selezionata, _
                                pEdificio, _
                                Archivi.ClGlobal.prog, _
                                pFoldertemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, _
                                OBmigliorato, _
                                OBtipico, _
                                IIf(QuestoEilCalcolo_ScenarioMIGLIORATO, True, False))
            If QuestoEilCalcolo_ScenarioMIGLIORATO Then
                cl11300_2016.GUID_SCENARIO_2013 = pGUID_SCENARIO_2013
                cl11300_2016.StoCalcolandoScenario_Migliorato = True
                cl11300_2016.StoCalcolandoScenario_Raggiungibile = StoCalcolandoScenarioRAGGIUNGIBILE
                cl11300_2016.CONFRONTA_fileValvoleRegolazione = FileValvoleRegolazione
                cl11300_2016.CONFRONTA_VentilazioneMeccanica = SostituitoSistemaVentilazione
                If VoglioInstallareRelamping Then
                    cl11300_2016.CONFRONTA_Relamping_Interno = Relamping_Interno
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_prima = Relamping_Interno_Efficienza_Prima
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_dopo = Relamping_Interno_Efficienza_Dopo
                    cl11300_2016.CONFRONTA_Relamping_Interno = Relamping_Interno
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGEsterno_prima = Relamping_Esterno_Efficienza_Prima
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGEsterno_dopo = Relamping_Esterno_Efficienza_Dopo
                    cl11300_2016.CONFRONTA_Relamping_Esterno = Relamping_Esterno

                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_Controllo = Relamping_SistemaControlloPresenza_Interno
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_LuceArtificiale = Relamping_SistemaControllo_IlluminazioneArtificiale_Interno

                End If
                If SostituitoPellicoleSolari IsNot Nothing Then cl11300_2016.CONFRONTA_PellicoleSolari = SostituitoPellicoleSolari
                If SostituitoSchermature IsNot Nothing Then cl11300_2016.CONFRONTA_Schermatura = SostituitoSchermature
                If SostituitoChiusure IsNot Nothing Then cl11300_2016.CONFRONTA_Chiusura = SostituitoChiusure
                cl11300_2016.CONFRONTA_SistemaContabilizzazione = False
                cl11300_2016.CONFRONTA_SolareTermico = SostuituitoSolareTermico
                cl11300_2016.CONFRONTA_SolareFotovoltaico = SostituitoFotovoltaico
            End If

            cl11300_2016.MostraStato = True
            cl11300_2016.progressBar = Progressobar
            cl11300_2016.lblStato = lblInfo
            cl11300_2016.MostraStato = True     'di default lo metto a TRUE

            cl11300_2016.CaricamentoDati_CalcoloIMPIANTO()

            'ELIMINO TUTTE LE IMMAGINI, STAMPE CHE POTREBBERO ESSERE SRPECIFICHE DELLE FASI PRECEDENTI
            cl11300_2016.DistruggiImmagini()
            cl11300_2016 = Nothing
        End If


        ' Projects flagged IsTrento get a further pass marked with StoCalcolandoConComuneTRENTO.
        ' The project's climate data are refreshed from its Comune afterwards, so the following
        ' steps use the climate data reloaded for that Comune.
        If pProgettoCorrente.IsTrento Then  'si rifà a 6500 IT per gli impianti solari  e fotovoltaico
            cl11300_2016 = New cl11300_2017(GUID_Selezionata, pEdificio, Archivi.ClGlobal.prog, pFoldertemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, OBmigliorato, OBtipico, IIf(QuestoEilCalcolo_ScenarioMIGLIORATO, True, False))
            If QuestoEilCalcolo_ScenarioMIGLIORATO Then
                cl11300_2016.GUID_SCENARIO_2013 = pGUID_SCENARIO_2013
                cl11300_2016.StoCalcolandoScenario_Migliorato = True
                cl11300_2016.StoCalcolandoScenario_Raggiungibile = StoCalcolandoScenarioRAGGIUNGIBILE
                cl11300_2016.CONFRONTA_fileValvoleRegolazione = FileValvoleRegolazione
                cl11300_2016.CONFRONTA_VentilazioneMeccanica = SostituitoSistemaVentilazione
                If VoglioInstallareRelamping Then
                    cl11300_2016.CONFRONTA_Relamping_Interno = Relamping_Interno
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_prima = Relamping_Interno_Efficienza_Prima
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_dopo = Relamping_Interno_Efficienza_Dopo
                    cl11300_2016.CONFRONTA_Relamping_Interno = Relamping_Interno
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGEsterno_prima = Relamping_Esterno_Efficienza_Prima
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGEsterno_dopo = Relamping_Esterno_Efficienza_Dopo
                    cl11300_2016.CONFRONTA_Relamping_Esterno = Relamping_Esterno

                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_Controllo = Relamping_SistemaControlloPresenza_Interno
                    cl11300_2016.CONFRONTA_EfficienzaRELAMPINGInterno_LuceArtificiale = Relamping_SistemaControllo_IlluminazioneArtificiale_Interno

                End If
                If SostituitoPellicoleSolari IsNot Nothing Then cl11300_2016.CONFRONTA_PellicoleSolari = SostituitoPellicoleSolari
                If SostituitoSchermature IsNot Nothing Then cl11300_2016.CONFRONTA_Schermatura = SostituitoSchermature
                If SostituitoChiusure IsNot Nothing Then cl11300_2016.CONFRONTA_Chiusura = SostituitoChiusure
                cl11300_2016.CONFRONTA_SistemaContabilizzazione = False
                cl11300_2016.CONFRONTA_SolareTermico = SostuituitoSolareTermico
                cl11300_2016.CONFRONTA_SolareFotovoltaico = SostituitoFotovoltaico
            End If
            cl11300_2016.StoCalcolandoConComuneTRENTO = True
            cl11300_2016.MostraStato = True
            cl11300_2016.progressBar = Progressobar
            cl11300_2016.lblStato = lblInfo
            cl11300_2016.MostraStato = True     'di default lo metto a TRUE

            cl11300_2016.CaricamentoDati_CalcoloIMPIANTO()

            'ELIMINO TUTTE LE IMMAGINI, STAMPE CHE POTREBBERO ESSERE SRPECIFICHE DELLE FASI PRECEDENTI
            cl11300_2016.DistruggiImmagini()
            cl11300_2016 = Nothing
            'quindi a questo punto riaggiorno i dati climatici
            Archivi.clDati.Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(pProgettoCorrente.Comune, Nothing, pProgettoCorrente)
        End If

        ' For SuperBonus, result files are written before the results are read. An improved
        ' scenario writes results for its GUID and refreshes the APE control. A base calculation
        ' writes the existing-state results.
        If Archivi.ClGlobal.prog.SuperBonus Then
            If QuestoEilCalcolo_ScenarioMIGLIORATO Then
                'ho bisogno di creare il file delle risorse da passarre a MSNA25DATI
                frmTermolog.CreaRisultatiEdificioINT(pGUID_SCENARIO_2013)

                CtrRisultati_APE_Convenevlarix1.MostraAPEconvenevlarix(pGUID_SCENARIO_2013, False)


            Else

                frmTermolog.CreaRisultatiEdificioSDF(False)
            End If


        End If

        ' Results of the passes are read into the Scenario argument. This must happen before the
        ' restore steps below, because those steps change the building back.
        CalcolaIntervento2013_Legge90_LeggiRisultati(QuestoEilCalcolo_ScenarioMIGLIORATO, Scenario)

        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            ' For an improved SuperBonus scenario, the scenario results are moved into the
            ' existing-state slot, two documents are printed from them, and RipristinaRisultatiSDF
            ' puts the existing-state results back. Both documents must be printed between these
            ' two calls.
            If Archivi.ClGlobal.prog.SuperBonus Then
                'scrivere un APE sullo scenario superbonus 
                SpostaRisultatiScenarioInSDF(Scenario.GUID)
                Dim strFileDOCapeSuperbonus As String, strFileDOCresult As String, ApeX As TXTextControl.TextControl
                Dim StrTemplate As String


                'scrivo un APE sul superbonus
                strFileDOCapeSuperbonus = Path.Combine(ClGlobal.folderTemp, "SuperBonus_APE.doc")
                ' The text control is created in code and must exist (CreateControl) before a
                ' template can be loaded into it. The same instance is reused for both documents.
                ApeX = New TXTextControl.TextControl() : ApeX.CreateControl()
                ' The APE template name depends on the building GUID and on the SuperBonus flag.
                StrTemplate = Path.Combine(Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_ACE_INPUT(ClGlobal.edificio.GUID, ClGlobal.prog.SuperBonus))
                GestoreTxtControl.CaricaFile(ApeX, StrTemplate, False)
                Dim Attestato As Termolog.Elementi.Attestato = New Termolog.Elementi.Attestato(ClGlobal.edificio.GUID, ApeX, ClGlobal.folderTemp, 1, False, "", Nothing)
                ' Interventions are cleared from the new certificate before printing, so the
                ' document lists only what this print adds.
                Attestato.CancellaInterventi()
                Attestato.Stampa_APE_Convenevlarix(False, ClGlobal.edificio.GUID)
                'e salvo
                GestoreTxtControl.SalvaFile(ApeX, strFileDOCapeSuperbonus)
                ' Clearing the control lets the second template load into the same instance. It is
                ' disposed only after the second save.
                ApeX.Clear()

                ' The second document's file name comes from the CERTIFICAZIONE print type and the
                ' building GUID. Its template is the AQE input template.
                strFileDOCresult = Path.Combine(ClGlobal.folderTemp, StampaGenerica.NomeDOC_AQE_POST(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ClGlobal.edificio.GUID))
                StrTemplate = Path.Combine(Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeDOC_AQE_INPUT)
                GestoreTxtControl.CaricaFile(ApeX, StrTemplate, False)
                Attestato = New Termolog.Elementi.Attestato(ClGlobal.edificio.GUID, ApeX, ClGlobal.folderTemp, 1, False, "", Nothing)
                Attestato.CancellaInterventi()
                Attestato.Stampa_CERTIFICAZIONE_QUALIFICAZIONE_2013(ClGlobal.edificio.GUID, True)
                'e salvo
                GestoreTxtControl.SalvaFile(ApeX, strFileDOCresult)
                ApeX.Dispose()
                Attestato = Nothing

                RipristinaRisultatiSDF()

            End If

            '''''''''''''''''''''
            'generatori
            If SostituitoGeneratore Then
                ' Generators are restored with the same parallel lists and indices used to apply
                ' them, including the extra hybrid fan-coil entries.
                For indice As Integer = 0 To SostituitoGeneratoriSI_NO.Count - 1
                    Archivi.Certificazione.Scenari.RimettoAPosto_HoSostituitoGeneratori_2013(pEdificio, GUIDCentraleTermica_CENTRALETERMICA(indice), _
                                                                                             SostituitoCentraleTermica_Autoproduzione(indice), _
                                                                                             SostituitoGeneratoriSI_NO(indice), _
                                                                                             SostituitoCentraleTermica_AltriContributiSI_No(indice))
                Next
            End If

            If SostuituitoSolareTermico OrElse SostituitoFotovoltaico Then
                'AZZERO I FLAG PE TORNARE ALLO START CALCOLI
                For indice As Integer = 0 To SostituitoImpiantoSI_NO.Count - 1
                    ' Each solar entry applied earlier is undone with its own StatoImpianto value,
                    ' in the same order.
                    Archivi.Certificazione.Scenari.RimettoAPosto_HoInstallatoTermico_Foto_2013(pEdificio, pFoldertemp, SostituitoImpiantoSI_NO(indice))
                Next
            End If

            If SostituitoPompeImpianto Then
                ' A single call resets the building's pumps, whatever circuits were changed.
                Archivi.Certificazione.Scenari.RimettoAPosto_PompeCirc(pEdificio)
            End If

            If SostituitoUTA Then
                For indice As Integer = 0 To GUIDCentraleTermica_UTA.Count - 1
                    ' UTA replacements are reverted pair by pair, reading both parallel lists at
                    ' the same index.
                    Archivi.Certificazione.Scenari.RimettoAPosto_HoSostituitoUTA(pEdificio, GUIDCentraleTermica_UTA(indice), _
                                                                    GUIDCentraleTermica_UTA_Nuova(indice))
                Next
            End If

            ''''''''''''''''''''''''''''''''''''''''
            'sistema di ventilazione meccanica
            If SostituitoSistemaVentilazione Then
                ' The no-ventilation flag gets back the value saved during collection, not simply
                ' True.
                pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = SostituitoSistemaVentilazione_Ex
            End If

            '''''''''''''''''''''''''''''''''''''''''''''
            'BACS
            If BACS IsNot Nothing Then
                ' The clone saved before replacement becomes the project's BACS again, and the
                ' original "not equipped" flag is restored with it.
                pProgettoCorrente.BACS = BACSEsistente
                pProgettoCorrente.EdificioNonDotatoDiSistemi_BACS = EdificioNonDotatoDiSistemi_BACS_Ex
            End If

            If Sostituitobtrx IsNot Nothing AndAlso Not Archivi.ClGlobal.prog.boolAnalitico_ZoneConfinanti Then
                For Each IDzona As Integer In Sostituitobtrx.Keys
                    ' The same apply helper is called with Item2, the value read before the
                    ' change, which returns each zone to its original btrx.
                    Archivi.Certificazione.Scenari.ApplicoSostituzioni_ZNR(IDzona, Sostituitobtrx(IDzona).Item2)
                Next
            End If

        End If

    End Sub

#End Region

End Class
