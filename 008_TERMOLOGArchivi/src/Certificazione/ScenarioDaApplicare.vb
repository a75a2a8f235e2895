' Applies a scenario's replacements to the shared building and project objects reached through
' ClGlobal, and later puts them back. ApplicaScenario saves zone and room volumes to temp files
' and clears the recorded state. It applies structure replacements with their costs, then scans
' every Sostituzione and records flags, GUID lists and dictionaries. Finally it applies each
' recorded kind through Scenari. RipristinaSDF reads those same fields to restore volumes,
' structures, generators, solar, pumps, air handling units, the ventilation flag, BACS and ZNR
' values, so it must run after ApplicaScenario on the same instance.
Imports TERMOLOG.Archivi.BACS
Imports TERMOLOG.Archivi.Certificazione.Contabilizzazione

Namespace Certificazione
Public Class ScenarioDaApplicare
    Private Scenario As Scenario
    Private GUIDUI As String
    ''' <summary>
    ''' An empty or omitted guid_ui is replaced by the building GUID, so InteroEdificio becomes
    ''' True; ClGlobal.edificio must already be set when the object is built.
    ''' </summary>
    Sub New(_scenario As Scenario, Optional guid_ui As String = "")
        Me.Scenario = _scenario
        GUIDUI = guid_ui
        If String.IsNullOrEmpty(GUIDUI) Then
            Me.GUIDUI = ClGlobal.edificio.GUID
        End If
    End Sub
    ''' <summary>
    ''' True when the target GUID is the building's own. ApplicaScenario passes its negation to the
    ''' scenario-level structure call.
    ''' </summary>
    Private ReadOnly Property InteroEdificio As Boolean
        Get
            Return (GUIDUI = ClGlobal.edificio.GUID)
        End Get
    End Property
    ''' <summary>
    ''' Gives every recorded field a fresh value, so a repeated ApplicaScenario on the same instance
    ''' does not add entries to lists left from the previous run. The lists must be created here
    ''' because their declarations leave them Nothing and the scan adds to them without a null
    ''' check.
    ''' </summary>
    Private Sub ResetDati()
        On Error Resume Next
        HoSostituitoGeneratori = False
        StatoSOLARI_sostituiti = New List(Of String)
        StatoGENERATORI_sostituiti = New List(Of String)
        StatoIMPIANTI_sostituiti = New List(Of String)
        GUIDCentraleDaSostituire = New List(Of String)
        GUIDCentraleNuova = New List(Of String)

        HoSostituitoPompe = False : GUIDSIDaSostituire = New Dictionary(Of String, Tuple(Of Integer, Double))

        HoSostituitoUTA = False : GUIDutaDaSostituire = New List(Of String)
        GUIDutaNuova = New List(Of String)

        HoSistemaContabilizzazione = False
        HoInstallatoTermico_Foto = False
        StatoIMPIANTO_sostituito = ""
        fileVALVOLEsostituite = ""
        HoVentilazioneMeccanica = False
        EdificioNonDotatoDiImpianto_VENT_2013 = False
        HoEliminatoSerre = False
        HoRelamping = False : relamping_interno = False
        relamping_eff_interno_prima = 0 : relamping_eff_interno_dopo = 0
        relamping_esterno = False : relamping_eff_esterno_prima = 0 : relamping_eff_esterno_dopo = 0
        relamping_controllo = 0 : relamping_luceArtificiale = 0
        pellicola = Nothing : schermatura = Nothing : chiusura = Nothing
        EdificioNonDotatoDiSistemi_BACS = False
        bacs = Nothing : bacsCorrente = Nothing
        btrxZNR = Nothing
    End Sub
    Dim StatoSOLARI_sostituiti As List(Of String)

    Dim HoSostituitoGeneratori As Boolean
    Dim StatoGENERATORI_sostituiti As List(Of String)
    Dim StatoIMPIANTI_sostituiti As List(Of String)
    ''' <summary>
    ''' Parallel with StatoGENERATORI_sostituiti and StatoIMPIANTI_sostituiti: index j in all four
    ''' lists describes one plant swap, and the apply and restore loops index them by the count of
    ''' StatoGENERATORI_sostituiti.
    ''' </summary>
    Dim GUIDCentraleDaSostituire, GUIDCentraleNuova As List(Of String)
    Dim HoSostituitoPompe As Boolean
    ''' <summary>
    ''' Item2 of the tuple holds Ausiliari_Potenza, passed together with Item1 to
    ''' Scenari.ApplicoSostituzioni_PompeCirc.
    ''' </summary>
    Dim GUIDSIDaSostituire As Dictionary(Of String, Tuple(Of Integer, Double))  'guid_SI da sostituire, Funzionamento
    Dim HoSostituitoUTA As Boolean
    ''' <summary>
    ''' Kept parallel because both lists receive an entry only when the old GUID has not been seen
    ''' before.
    ''' </summary>
    Dim GUIDutaDaSostituire, GUIDutaNuova As List(Of String)
    Dim HoSistemaContabilizzazione As Boolean
    Dim HoInstallatoTermico_Foto As Boolean
    Dim StatoIMPIANTO_sostituito As String = ""
    Dim fileVALVOLEsostituite As String = ""
    Dim HoVentilazioneMeccanica As Boolean
    Dim EdificioNonDotatoDiImpianto_VENT_2013 As Boolean
    Dim HoEliminatoSerre As Boolean
    Dim HoRelamping As Boolean
    Dim relamping_interno As Boolean, relamping_eff_interno_prima As Double, relamping_eff_interno_dopo As Double
    Dim relamping_esterno As Boolean, relamping_eff_esterno_prima As Double, relamping_eff_esterno_dopo As Double
    Dim relamping_controllo As Integer, relamping_luceArtificiale As Integer
    ''' <summary>
    ''' Keyed by each Estensione suffix, or by the empty key when the intervention covers
    ''' everything; the first replacement recorded for a key is kept.
    ''' </summary>
    Dim pellicola As Dictionary(Of String, ApplicazionePellicola) = Nothing
    Dim schermatura As Dictionary(Of String, SostituzioneSchermatura) = Nothing
    Dim chiusura As Dictionary(Of String, SostituzioneChiusura) = Nothing
    Dim EdificioNonDotatoDiSistemi_BACS As Boolean
    ''' <summary>
    ''' bacs holds the scenario's BACS; bacsCorrente holds a clone of the project's BACS taken just
    ''' before it is overwritten, and RipristinaSDF puts that clone back.
    ''' </summary>
    Dim bacs As BACS.BACS = Nothing
    Dim bacsCorrente As BACS.BACS = Nothing
    ''' <summary>
    ''' Zone ID mapped to the scenario's Btr_x input (Item1, applied) and the zone's btrxZNR read at
    ''' scan time (Item2, used for the restore).
    ''' </summary>
    Dim btrxZNR As Dictionary(Of Integer, Tuple(Of Double, Double)) = Nothing
    ''' <summary>
    ''' On Error Resume Next makes a failing statement pass on to the next one, so an error in one
    ''' replacement does not stop the others and nothing is reported.
    ''' </summary>
    Public Sub ApplicaScenario()
        On Error Resume Next
        Dim fileVol1 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "volzone.txt")
        Dim fileVol2 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "vollocal.txt")
        ' Saved to the same two files that RipristinaSDF later reads with
        ' RipristinaDatiZonaLocale.
        clLocale11300.SalvaDatiZonaLocale(fileVol1, fileVol2)
        ResetDati()

        ' Structure replacements are applied through the scenario before the per-type scan below,
        ' with GUIDUI as the target.
        Scenario.ApplicaSostituzioniStrutture_AggiungiCosti(True, GUIDUI, Not InteroEdificio)
        For ii As Integer = 0 To Scenario.Sostituzioni.Count - 1
            Dim pSostituzione As Sostituzione = Scenario.Sostituzioni(ii)
            Select Case pSostituzione.Tipo
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                    HoSostituitoGeneratori = True
                    StatoGENERATORI_sostituiti.Add(pSostituzione.StatoGeneratori)
                    StatoIMPIANTI_sostituiti.Add(pSostituzione.StatoImpianto)
                    GUIDCentraleDaSostituire.Add(pSostituzione.GUIDCentraleDaSostuire)
                    GUIDCentraleNuova.Add(pSostituzione.GUIDCentraleNuova)

                    Dim cDaSostituire As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleDaSostuire)
                    Dim cNuova As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleNuova)

                    ' For a hybrid plant, the paired plants named by GuidIbrida (the old one and
                    ' the new one's) are added as an extra entry carrying the same states. For
                    ' example, one hybrid swap yields two entries in each of the four parallel
                    ' lists.
                    If Not cDaSostituire Is Nothing AndAlso cDaSostituire.Ibrida Then
                        Dim cCondensatrice As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(cDaSostituire.GuidIbrida)
                        Dim cCondensatriceNuova As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(cNuova.GuidIbrida)
                        If Not cCondensatrice Is Nothing AndAlso Not cCondensatriceNuova Is Nothing Then
                            GUIDCentraleDaSostituire.Add(cCondensatrice.GUID)
                            GUIDCentraleNuova.Add(cCondensatriceNuova.GUID)
                            StatoGENERATORI_sostituiti.Add(pSostituzione.StatoGeneratori)
                            StatoIMPIANTI_sostituiti.Add(pSostituzione.StatoImpianto)
                        End If
                    End If

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    HoInstallatoTermico_Foto = True : StatoSOLARI_sostituiti.Add(pSostituzione.StatoImpianto)

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                    ' Only the file name is kept and rebased into folderTemp; a later valve
                    ' replacement overwrites an earlier one.
                    fileVALVOLEsostituite = System.IO.Path.Combine(ClGlobal.folderTemp, System.IO.Path.GetFileName(pSostituzione.fileValvoleRegolazione))

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                    HoVentilazioneMeccanica = True
                    ' The project flag is saved before it is cleared after the scan, so
                    ' RipristinaSDF can restore it.
                    EdificioNonDotatoDiImpianto_VENT_2013 = ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                    HoEliminatoSerre = True
                Case Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                    HoRelamping = True
                    ' Each RELAMPING entry overwrites these fields, so the last one in the
                    ' scenario wins.
                    relamping_esterno = pSostituzione.Relamping_Esterno
                    relamping_eff_esterno_dopo = pSostituzione.Relamping_Esterno_Efficienza_Dopo
                    relamping_eff_esterno_prima = pSostituzione.Relamping_Esterno_Efficienza_Prima
                    relamping_controllo = pSostituzione.Relamping_SistemaControlloPresenza_Interno
                    relamping_luceArtificiale = pSostituzione.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno

                    relamping_interno = pSostituzione.Relamping_Interno
                    relamping_eff_interno_dopo = pSostituzione.Relamping_Interno_Efficienza_Dopo
                    relamping_eff_interno_prima = pSostituzione.Relamping_Interno_Efficienza_Prima

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                    HoSostituitoPompe = True
                    ' Heating and cooling system GUIDs can both be recorded with the same
                    ' functioning and power. Dictionary.Add throws on a repeated key, and On Error
                    ' Resume Next then skips it, so the first entry for a GUID stays.
                    If Not String.IsNullOrEmpty(pSostituzione.GUIDSI_H_DaSostituire) Then
                        GUIDSIDaSostituire.Add(pSostituzione.GUIDSI_H_DaSostituire, New Tuple(Of Integer, Double)(pSostituzione.Ausiliari_Funzionamento, pSostituzione.Ausiliari_Potenza))
                    End If
                    If Not String.IsNullOrEmpty(pSostituzione.GUIDSI_C_DaSostituire) Then
                        GUIDSIDaSostituire.Add(pSostituzione.GUIDSI_C_DaSostituire, New Tuple(Of Integer, Double)(pSostituzione.Ausiliari_Funzionamento, pSostituzione.Ausiliari_Potenza))
                    End If

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                    If pellicola Is Nothing Then pellicola = New Dictionary(Of String, ApplicazionePellicola)
                    ' An intervention on everything is stored under the empty key instead of one
                    ' key per suffix.
                    If (pSostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto) Then
                        If Not pellicola.ContainsKey("") Then pellicola.Add("", pSostituzione.Pellicola)
                    Else
                        For Each suff As String In pSostituzione.Estensione
                            If Not pellicola.ContainsKey(suff) Then pellicola.Add(suff, pSostituzione.Pellicola)
                        Next
                    End If

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                    If schermatura Is Nothing Then schermatura = New Dictionary(Of String, SostituzioneSchermatura)
                    If (pSostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto) Then
                        If Not schermatura.ContainsKey("") Then schermatura.Add("", pSostituzione.Schermatura)
                    Else
                        For Each suff As String In pSostituzione.Estensione
                            If Not schermatura.ContainsKey(suff) Then schermatura.Add(suff, pSostituzione.Schermatura)
                        Next
                    End If

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                    If chiusura Is Nothing Then chiusura = New Dictionary(Of String, SostituzioneChiusura)
                    If (pSostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto) Then
                        If Not chiusura.ContainsKey("") Then chiusura.Add("", pSostituzione.Chiusura)
                    Else
                        For Each suff As String In pSostituzione.Estensione
                            If Not chiusura.ContainsKey(suff) Then chiusura.Add(suff, pSostituzione.Chiusura)
                        Next
                    End If

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                    HoSistemaContabilizzazione = True
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                    HoSostituitoUTA = True
                    ' A repeated old air handling unit GUID is ignored, keeping the first new GUID
                    ' paired with it.
                    If Not GUIDutaDaSostituire.Contains(pSostituzione.GUIDCentraleDaSostuire) Then
                        GUIDutaDaSostituire.Add(pSostituzione.GUIDCentraleDaSostuire)
                        GUIDutaNuova.Add(pSostituzione.GUIDCentraleNuova)
                    End If

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                    ' The last BACS entry wins; the project's current flag is saved for the
                    ' restore.
                    bacs = pSostituzione.BACS : EdificioNonDotatoDiSistemi_BACS = ClGlobal.prog.EdificioNonDotatoDiSistemi_BACS

                ' These two types record nothing here.
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                    If btrxZNR Is Nothing Then btrxZNR = New Dictionary(Of Integer, Tuple(Of Double, Double))
                    If Not pSostituzione.BtrxZNR Is Nothing AndAlso pSostituzione.BtrxZNR.Count > 0 Then
                        For Each zBtrx As SostituzioneBtrx In pSostituzione.BtrxZNR
                            ' Only the first entry for a zone is kept. Item2 is read from the
                            ' project before any ZNR value is changed.
                            If Not btrxZNR.ContainsKey(zBtrx.IDZona) Then
                                btrxZNR.Add(zBtrx.IDZona, New Tuple(Of Double, Double)(zBtrx.Btr_x_input, ClGlobal.prog.IstanzaProprieta.ZoneNon(zBtrx.IDZona).btrxZNR))
                            End If
                        Next
                    End If
            End Select
            pSostituzione = Nothing
        Next
        ' After the scan, the replacements are applied in this order: solar, generators, pumps,
        ' air handling units, ventilation flag, BACS, then ZNR.
        If HoInstallatoTermico_Foto Then
            ' Solar tags are cleared before the solar replacements are applied.
            AzzeraTagsSolare()
            For j As Integer = 0 To StatoSOLARI_sostituiti.Count - 1
                Scenari.ApplicoSostituzioni_HoInstallatoTermico_Foto_2013(ClGlobal.edificio, ClGlobal.folderTemp, StatoSOLARI_sostituiti(j))
            Next
        End If
        If HoSostituitoGeneratori Then
            For j As Integer = 0 To StatoGENERATORI_sostituiti.Count - 1
                Scenari.ApplicoSostituzioni_HoSostituitoGeneratori_2013(ClGlobal.edificio, GUIDCentraleDaSostituire(j), GUIDCentraleNuova(j), StatoGENERATORI_sostituiti(j), StatoIMPIANTI_sostituiti(j))
            Next
        End If
        If HoSostituitoPompe Then
            For Each si As String In GUIDSIDaSostituire.Keys
                Scenari.ApplicoSostituzioni_PompeCirc(ClGlobal.edificio, si, GUIDSIDaSostituire(si).Item1, GUIDSIDaSostituire(si).Item2)
            Next
        End If
        If HoSostituitoUTA Then
            For ii As Integer = 0 To GUIDutaDaSostituire.Count - 1
                Scenari.ApplicoSostituzioni_HoSostituitoUTA(ClGlobal.edificio, GUIDutaDaSostituire(ii), GUIDutaNuova(ii))
            Next
        End If
        If HoVentilazioneMeccanica Then
            ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = False
        End If

        If Not bacs Is Nothing Then
            ' A clone of the current BACS is taken before the object is swapped, so the restore
            ' gets the state from before the scenario.
            bacsCorrente = ClGlobal.prog.BACS.Clone
            ClGlobal.prog.BACS = bacs
            ClGlobal.prog.EdificioNonDotatoDiSistemi_BACS = False
        End If

        ' ZNR values are applied only when analytic adjacent zones are off; RipristinaSDF checks
        ' the same condition.
        If Not btrxZNR Is Nothing AndAlso Not ClGlobal.prog.boolAnalitico_ZoneConfinanti Then
            For Each idZona As Integer In btrxZNR.Keys
                Scenari.ApplicoSostituzioni_ZNR(idZona, btrxZNR(idZona).Item1)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Each collection has its own Try, so a failure on the thermal collectors does not skip the
    ''' photovoltaic ones.
    ''' </summary>
    Private Sub AzzeraTagsSolare()
        Try
            ClGlobal.edificio.SolariTermici.ForEach(Sub(p As cl_SolareTermico) p.Tag = "")
        Catch
        End Try
        Try
            ClGlobal.edificio.SolariFotovoltaici.ForEach(Sub(p As cl_SolareFotovoltaico) p.Tag = "")
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Relies on the fields recorded by ApplicaScenario and does not call ResetDati. Calling it
    ''' without an earlier apply skips everything that depends on the flags; with a Nothing
    ''' Scenario.Sostituzioni the loop's error is skipped by On Error Resume Next.
    ''' </summary>
    Public Sub RipristinaSDF()
        On Error Resume Next
        Dim fileVol1 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "volzone.txt")
        Dim fileVol2 As String = System.IO.Path.Combine(ClGlobal.folderTemp, "vollocal.txt")
        clLocale11300.RipristinaDatiZonaLocale(fileVol1, fileVol2)
        ' The common, zone and structure data are refreshed from folderTemp after the volumes come
        ' back.
        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

        For ii As Integer = 0 To Scenario.Sostituzioni.Count - 1
            Select Case Scenario.Sostituzioni(ii).Tipo
                ' Structure and ZNR-structure replacements are handled one by one here, unlike the
                ' single scenario-level call used when applying.
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                    Sostituzione.SostituisciUnaStruttura(True, ClGlobal.edificio, GUIDUI, ClGlobal.prog, ClGlobal.File_DB, Scenario.Sostituzioni(ii), False, Nothing)
            End Select
        Next
        ' Generators are put back before solar, the reverse of the apply order.
        If HoSostituitoGeneratori Then
            For j As Integer = 0 To StatoGENERATORI_sostituiti.Count - 1
                Scenari.RimettoAPosto_HoSostituitoGeneratori_2013(ClGlobal.edificio, GUIDCentraleDaSostituire(j), GUIDCentraleNuova(j), StatoGENERATORI_sostituiti(j), StatoIMPIANTI_sostituiti(j))
            Next
        End If
        If HoInstallatoTermico_Foto Then
            For j As Integer = 0 To StatoSOLARI_sostituiti.Count - 1
                Scenari.RimettoAPosto_HoInstallatoTermico_Foto_2013(ClGlobal.edificio, ClGlobal.folderTemp, StatoSOLARI_sostituiti(j))
            Next
        End If
        If HoSostituitoPompe Then
            ' One call covers all pumps; the recorded per-system keys are not used here.
            Scenari.RimettoAPosto_PompeCirc(ClGlobal.edificio)
        End If
        If HoSostituitoUTA Then
            For ii As Integer = 0 To GUIDutaDaSostituire.Count - 1
                Scenari.RimettoAPosto_HoSostituitoUTA(ClGlobal.edificio, GUIDutaDaSostituire(ii), GUIDutaNuova(ii))
            Next
        End If
        If HoVentilazioneMeccanica Then
            ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = EdificioNonDotatoDiImpianto_VENT_2013
        End If
        If Not bacs Is Nothing Then
            ClGlobal.prog.BACS = bacsCorrente
            ClGlobal.prog.EdificioNonDotatoDiSistemi_BACS = EdificioNonDotatoDiSistemi_BACS
        End If
        If Not btrxZNR Is Nothing AndAlso Not ClGlobal.prog.boolAnalitico_ZoneConfinanti Then
            For Each idZona As Integer In btrxZNR.Keys
                ' Item2, the zone value read during the scan, goes back through the same
                ' ApplicoSostituzioni_ZNR call used to apply Item1.
                Scenari.ApplicoSostituzioni_ZNR(idZona, btrxZNR(idZona).Item2)
            Next
        End If
    End Sub
End Class
End Namespace
