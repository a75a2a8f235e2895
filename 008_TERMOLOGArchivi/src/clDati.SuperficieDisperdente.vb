' Loads a project's heated zones (with their rooms), unheated zones and, optionally, climatic data
' from the project's SQL CE database into the in-memory arrays of
' progettoCorrente.IstanzaProprieta. When the building's SVAuto_2013 flag is set, it also
' recomputes each property unit's gross dispersing surface and gross heating and cooling volumes
' from those zone arrays. gb_Zone is 1-based with gb_numzone as its count, so the SVAuto routines
' see whatever zones were last loaded by AggiornaDati_Comune_Zone_Strutture. Every method uses On
' Error Resume Next, so a failing statement is skipped and execution continues instead of raising.
Imports System.IO
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti

Partial Public Class clDati

    ''' <summary>
    ''' Rebuilds the zone-to-unit lookups and then recomputes every unit through the single-unit
    ''' routine. Units and zones come from two sources: Edificio.UnitàImmobiliari and gb_Zone,
    ''' linked by each zone's GUIDUI_ZR.
    ''' </summary>
    Public Shared Sub Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(Edificio As Edificio.Edificio, folder As String, progettoCorrente As clProgetto, Optional cnn As SqlCeConnection = Nothing)
        On Error Resume Next

        If Edificio.SVAuto_2013 Then
            ' The connection belongs to this call only when the caller passed none. In that case
            ' it is opened here and closed at the end; a caller's connection is reused and left
            ' open.
            Dim ApartoEChiudo As Boolean = (cnn Is Nothing)

            If (ApartoEChiudo) Then
                clHelperDBSqlCE.ApriConnessione(cnn, Nome_dbRelazioneCorrente(folder), False)
            End If

            ' The three dictionaries are reset so that mappings from a previous load do not
            ' survive. DizionarioZoneUI maps zone id to unit GUID; the other two keep the lowest
            ' and highest zone id per unit.
            progettoCorrente.IstanzaProprieta.DizionarioZoneUI.Clear()
            progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMax = New Dictionary(Of String, Integer)
            progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMin = New Dictionary(Of String, Integer)

            Dim idMax As Integer
            ' Index 0 of gb_Zone is a placeholder, so real zones run from 1 to gb_numzone.
            For index As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numzone
                progettoCorrente.IstanzaProprieta.DizionarioZoneUI.Add(CInt(progettoCorrente.IstanzaProprieta.gb_Zone(index).id), progettoCorrente.IstanzaProprieta.gb_Zone(index).GUIDUI_ZR)
                ' The first zone seen for a unit seeds both min and max with its id, and later
                ' zones widen the range. Example: zones 4, 2, 7 on one unit give min 2 and max 7.
                If Not progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMax.ContainsKey(progettoCorrente.IstanzaProprieta.gb_Zone(index).GUIDUI_ZR) Then
                    progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMax.Add(progettoCorrente.IstanzaProprieta.gb_Zone(index).GUIDUI_ZR, CInt(progettoCorrente.IstanzaProprieta.gb_Zone(index).id))
                    progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMin.Add(progettoCorrente.IstanzaProprieta.gb_Zone(index).GUIDUI_ZR, CInt(progettoCorrente.IstanzaProprieta.gb_Zone(index).id))
                Else
                    idMax = progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMax(progettoCorrente.IstanzaProprieta.gb_Zone(index).GUIDUI_ZR)
                    ' The comparison is done in Long and the result is narrowed back with CInt to
                    ' fit the Integer dictionary.
                    progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMax(progettoCorrente.IstanzaProprieta.gb_Zone(index).GUIDUI_ZR) = CInt(Math.Max(CLng(idMax), progettoCorrente.IstanzaProprieta.gb_Zone(index).id))

                    ' idMax is reused here to hold the unit's current minimum, not its maximum.
                    idMax = progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMin(progettoCorrente.IstanzaProprieta.gb_Zone(index).GUIDUI_ZR)
                    progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMin(progettoCorrente.IstanzaProprieta.gb_Zone(index).GUIDUI_ZR) = CInt(Math.Min(CLng(idMax), progettoCorrente.IstanzaProprieta.gb_Zone(index).id))
                End If
            Next

            ' Every unit receives the same cnn, so a single connection serves all the per-unit
            ' surface calculations.
            For Each UI In Edificio.UnitàImmobiliari
                Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_SingolaUI(Edificio, UI.GUID, folder, progettoCorrente, cnn)
            Next

            ' Only a connection opened by this call is closed and cleared.
            If (ApartoEChiudo) Then
                clHelperDBSqlCE.ChiudiDB(cnn)
                cnn = Nothing
            End If
        End If

    End Sub
    ''' <summary>
    ''' Recomputes one unit. Its surfaces come from CalcolaSuperficieLordaDisperdente in single-unit
    ''' mode, and its volumes are summed over the zones whose GUIDUI_ZR matches GUID_UI. Nothing
    ''' happens unless SVAuto_2013 is set.
    ''' </summary>
    Public Shared Sub Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_SingolaUI(Edificio As Edificio.Edificio, GUID_UI As String, folder As String, progettoCorrente As clProgetto, Optional cnn As SqlCeConnection = Nothing)
        On Error Resume Next

        If Edificio.SVAuto_2013 Then
            Dim UI = Edificio.GetUnitàImmobiliare(GUID_UI)

            UI.Superfici = TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300.CalcolaSuperficieLordaDisperdente(E_CalcolaSLordaDisperdente.SingolaUI, GUID_UI, folder, progettoCorrente, cnn)
            ' Superficie_2013 takes the total from the surface object just computed.
            UI.Superficie_2013 = UI.Superfici.SuperficieTotale

            Dim volumelordocalorifero As Double = 0
            Dim volumelordoRaffrescamento As Double = 0
            ' The heating volume counts every zone of the unit, while the cooling volume counts
            ' only zones with RAFFassente False. Example: a cooled zone of 300 m³ plus an uncooled
            ' one of 200 m³ give H = 500 and C = 300.
            For idZona As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numzone
                If progettoCorrente.IstanzaProprieta.gb_Zone(idZona).GUIDUI_ZR = GUID_UI Then
                    volumelordocalorifero += progettoCorrente.IstanzaProprieta.gb_Zone(idZona).VLordo
                    If Not progettoCorrente.IstanzaProprieta.gb_Zone(idZona).RAFFassente Then
                        volumelordoRaffrescamento += progettoCorrente.IstanzaProprieta.gb_Zone(idZona).VLordo
                    End If
                End If
            Next
            UI.VolumeLordo_H_2013 = volumelordocalorifero
            UI.VolumeLordo_C_2013 = volumelordoRaffrescamento
        End If

    End Sub


    ''' <summary>
    ''' If opening fails, the error is skipped and ChiudiDB still runs with whatever cnn holds.
    ''' </summary>
    Public Shared Sub ApriChiudi(folder As String)
        On Error Resume Next

        '//prova ad aprire la connessione (per assicurarsi che la logica di conversione del database sia tale da poter aprire il db in scrittura)
        Dim cnn As SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(cnn, Nome_dbRelazioneCorrente(folder), True)

        '//Poi lo rechiude immediatamente, non deve restare aperto per il concetto di blocco dei file
        clHelperDBSqlCE.ChiudiDB(cnn)

    End Sub
    ''' <summary>
    ''' Refreshes the project from the database in a fixed order. First come the municipality data
    ''' (optional), then heated zones with rooms and ZoneRiscaldate2 flags, then unheated zones,
    ''' then structures. One connection opened here is shared by all steps and closed at the end.
    ''' </summary>
    Public Shared Sub AggiornaDati_Comune_Zone_Strutture(folder As String, progettoCorrente As clProgetto, Optional AggiornaComune As Boolean = True)
        On Error Resume Next
        ' Without a database file the project arrays are left exactly as they were.
        If Not IO.File.Exists(Nome_dbRelazioneCorrente(folder)) Then
            Exit Sub
        End If

        Dim cnn As SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(cnn, Nome_dbRelazioneCorrente(folder), True)

        If AggiornaComune Then
            Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(progettoCorrente.Comune, cnn, progettoCorrente)
        End If

        '//Zone riscaldate
        progettoCorrente.IstanzaProprieta.gb_numzone = 0
        ' Both zone arrays are reset to a lone placeholder at index 0, so each row read later
        ' lands at index = running count.
        ReDim progettoCorrente.IstanzaProprieta.gb_Zone(0)
        progettoCorrente.IstanzaProprieta.gb_Zone(0) = New clProprietaProgetto.TIPO_ZONE

        Dim dr2 As SqlCeDataReader
        ' One command object is reused for every query, which is why its Parameters are cleared
        ' before each new statement.
        Dim cmdTrovo As SqlCeCommand = cnn.CreateCommand
        cmdTrovo.CommandText = "SELECT * FROM ZoneRiscaldate"
        Dim dr As SqlCeDataReader = cmdTrovo.ExecuteReader()
        If dr IsNot Nothing AndAlso Not dr.IsClosed Then
            Do While dr.Read()
                progettoCorrente.IstanzaProprieta.gb_numzone += 1
                ' The array grows by one element per row; ReDim Preserve keeps the zones already
                ' loaded.
                ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numzone)
                progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numzone) = New clProprietaProgetto.TIPO_ZONE
                With progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numzone)
                    .Nome = dr.Item("descrizione")
                    .id = dr.Item("idZona")
                    .Tipo = dr.Item("classificazione")
                    .GeometriaAutomatica = dr.Item("boolGeometriaGrafica")
                    .Classificazione = dr.Item("Classificazione")
                    .SubClassificazione = dr.Item("SubClassificazione")
                    .SLorda = dr.Item("SupLorda")
                    .SUtile = dr.Item("supUtile")
                    .VLordo = dr.Item("volume")
                    .VNetto = dr.Item("VolumeNetto")
                    .HNetta = dr.Item("Hmedia")
                    .HLorda = dr.Item("HmediaLorda")
                    .Tint_Risc = dr.Item("Tint")
                    .Tint_Raff = dr.Item("TIntEstivo")
                    .GUIDUI_ZR = dr.Item("guid_ui")
                    .GUIDZona = dr.Item("guid")
                    .N = dr.Item("NEff")
                    .ACSassente = dr.Item("boolACSassente")
                    ' Til is read from the same TInt column as Tint_Risc.
                    .Til = dr.Item("TInt")

                    ' Tie is set only when the summer temperature is present; otherwise it keeps
                    ' the value the new TIPO_ZONE started with.
                    If (Not dr.Item("TIntEstivo") Is DBNull.Value) Then
                        .Tie = dr.Item("TIntEstivo")
                    End If

                    ' AndAlso stops before the comparison when Classificazione is null. Class 9
                    ' gets 90 for both FIil and FIie; every other class, and a null one, gets 50.
                    If (Not dr.Item("Classificazione") Is DBNull.Value AndAlso dr.Item("Classificazione") = 9) Then
                        .FIil = 90
                        .FIie = 90
                    Else
                        .FIil = 50
                        .FIie = 50
                    End If

                    '//assunzioni su impianti meccanici se il DB non è aggiornato
                    .RAFFassente = True
                    .ILLAssente = True

                    'Recupera le info dei locali associati alla zona
                    cmdTrovo.CommandText = "SELECT * FROM Locali WHERE IdZona=@idZona"
                    ' The room query is bound to the current zone row's idZona.
                    cmdTrovo.Parameters.Clear()
                    cmdTrovo.Parameters.AddWithValue("@idZona", dr.Item("idZona"))
                    dr2 = cmdTrovo.ExecuteReader
                    If Not dr2.IsClosed Then


                        While dr2.Read
                            ' Each room increments numLoc and grows all per-room arrays together.
                            ' This keeps index numLoc pointing at the same room in every array.
                            .numLoc += 1

                            ReDim Preserve .Locali_Nomi(.numLoc)
                            ReDim Preserve .idLocale(.numLoc)
                            ReDim Preserve .Locali_Vnetto(.numLoc)
                            ReDim Preserve .Locali_Sutile(.numLoc)
                            ReDim Preserve .Locali_Grafico(.numLoc)
                            ReDim Preserve .Locali_NMin(.numLoc)

                            ReDim Preserve .Locali_Tprogetto_H(.numLoc)
                            ReDim Preserve .Locali_Tprogetto_C(.numLoc)
                            ReDim Preserve .Locali_GUID(.numLoc)
                            ReDim Preserve .Locali_Hnetta(.numLoc)

                            ReDim Preserve .Locali_Percvent(.numLoc)
                            ReDim Preserve .Locali_ScheduleLocale(.numLoc)
                            ReDim Preserve .Locali_VentilazioneMeccanica(.numLoc)

                            .Locali_Hnetta(.numLoc) = dr2.Item("HNetta")
                            .Locali_Nomi(.numLoc) = dr2.Item("Locale")
                            .idLocale(.numLoc) = dr2.Item("IdLocale")
                            .Locali_Vnetto(.numLoc) = dr2.Item("Volume")
                            .Locali_Sutile(.numLoc) = dr2.Item("SUtile")
                            ' Stores a Boolean: True only when GUIDGrafica equals "-1".
                            .Locali_Grafico(.numLoc) = dr2.Item("GUIDGrafica") = "-1"
                            .Locali_NMin(.numLoc) = dr2.Item("NMin")
                            .Locali_Tprogetto_H(.numLoc) = dr2.Item("TProgetto")
                            ' A missing cooling design temperature defaults to 26.
                            If (dr2.Item("TProgetto_C") Is DBNull.Value) Then
                                .Locali_Tprogetto_C(.numLoc) = 26
                            Else
                                .Locali_Tprogetto_C(.numLoc) = dr2.Item("TProgetto_C")
                            End If
                            .Locali_GUID(.numLoc) = dr2.Item("GUID")

                            ' A missing ventilation share defaults to 0, and a missing
                            ' ScheduleLocale defaults to False.
                            If dr2.Item("VentilazioneQuota") Is DBNull.Value Then
                                .Locali_Percvent(.numLoc) = 0
                            Else
                                .Locali_Percvent(.numLoc) = dr2.Item("VentilazioneQuota")
                            End If

                            If dr2.Item("ScheduleLocale") Is DBNull.Value Then
                                .Locali_ScheduleLocale(.numLoc) = False
                            Else
                                .Locali_ScheduleLocale(.numLoc) = dr2.Item("ScheduleLocale")
                            End If

                            .Locali_VentilazioneMeccanica(.numLoc) = dimmiSeVentilazioneMeccanica(dr2.Item("IdLocale"))

                        End While
                        dr2.Close()
                    End If


                    ' Only the first matching ZoneRiscaldate2 row is used. With no row, the
                    ' defaults set above (cooling and lighting absent) remain.
                    cmdTrovo.CommandText = "SELECT * FROM ZoneRiscaldate2 WHERE IDZona=@idZona"
                    cmdTrovo.Parameters.Clear()
                    cmdTrovo.Parameters.AddWithValue("@idZona", dr.Item("idZona"))
                    dr2 = cmdTrovo.ExecuteReader
                    If dr2.Read Then
                        ' The database stores presence flags, and the zone stores absence flags,
                        ' hence the negation.
                        .RAFFassente = Not dr2.Item("boolRaffrescamentoPresente")
                        .ILLAssente = Not dr2.Item("boolIlluminazionePresente")
                        If Not dr2.Item("ventilazioneGenerale") Is DBNull.Value Then .ventilazioneGenerale = dr2.Item("ventilazioneGenerale")
                        If Not dr2.Item("boolVentilazione_DiZona") Is DBNull.Value Then .VentilazioneZona = CBool(dr2.Item("boolVentilazione_DiZona"))
                        If Not dr2.Item("VentilazionePercentuale") Is DBNull.Value Then .VentilazionePercentuale = CBool(dr2.Item("VentilazionePercentuale"))

                        If Not dr2.Item("boolIlluminazionePresente_DiZona") Is DBNull.Value Then .illuminazioneZona = dr2.Item("boolIlluminazionePresente_DiZona")
                        ' After this line illuminazioneZona is True only if both the per-zone and
                        ' the general lighting flags are True. If the per-zone column was null,
                        ' the value already held is ANDed instead.
                        If Not dr2.Item("boolIlluminazionePresente") Is DBNull.Value Then .illuminazioneZona = .illuminazioneZona And dr2.Item("boolIlluminazionePresente")

                        If Not dr2.Item("chiusa") Is DBNull.Value Then .Chiusa = dr2.Item("chiusa")

                    End If
                    ' dr2 is closed whether or not a row was read, freeing the command for the
                    ' next zone.
                    dr2.Close()

                End With
            Loop
        End If
        dr.Close()

        '//Zone non riscaldate
        progettoCorrente.IstanzaProprieta.gb_numZoneNon = 0
        ReDim progettoCorrente.IstanzaProprieta.gb_ZoneNon(0)
        progettoCorrente.IstanzaProprieta.gb_ZoneNon(0) = New clProprietaProgetto.TIPO_ZONE

        cmdTrovo.CommandText = "SELECT * FROM ZoneNonRiscaldate"
        cmdTrovo.Parameters.Clear()
        dr = cmdTrovo.ExecuteReader
        If Not dr.IsClosed Then

            ' Zones lacking a GUID are queued here, and their UPDATEs run only after every row has
            ' been read.
            Dim CmdScript As New List(Of KeyValuePair(Of Long, String))

            Do While dr.Read()
                progettoCorrente.IstanzaProprieta.gb_numZoneNon += 1
                ReDim Preserve progettoCorrente.IstanzaProprieta.gb_ZoneNon(progettoCorrente.IstanzaProprieta.gb_numZoneNon)
                progettoCorrente.IstanzaProprieta.gb_ZoneNon(progettoCorrente.IstanzaProprieta.gb_numZoneNon) = New clProprietaProgetto.TIPO_ZONE

                With progettoCorrente.IstanzaProprieta.gb_ZoneNon(progettoCorrente.IstanzaProprieta.gb_numZoneNon)
                    .Nome = dr.Item("descrizione")
                    .id = dr.Item("IDZonaN")
                    ' IIf evaluates both branches; a null TipoZNRindex becomes 0.
                    .TipoZNR = IIf(dr.Item("TipoZNRindex") Is DBNull.Value, 0, dr.Item("TipoZNRindex"))
                    .VNetto = dr.Item("Volumenetto")
                    .N = dr.Item("nvero")
                    If Not dr.Item("ColoreFill") Is DBNull.Value Then
                        ' The colour is stored as an ARGB integer; a null value falls back to
                        ' LightYellow.
                        .ColoreFill = Color.FromArgb(CInt(dr.Item("ColoreFill")))
                    Else
                        .ColoreFill = Color.LightYellow
                    End If

                    .cmbAmbienteEsternoZNR = dr.Item("listindexAmbienteConfinante")
                    .btrxZNR = dr.Item("FattoreCorrezioneB")


                    .Tint_Raff = dr.Item("T_raff")
                    .Tint_Risc = dr.Item("T_risc")
                    .OccupContinuaZConf = dr.Item("OccupazContinua")
                    .StessoFabbricatoZConf = dr.Item("StessoFabbricato")
                    .baZConf = dr.Item("CoefficientePosizioneB")
                    .UimZConf = dr.Item("Uim")
                    .UemZConf = dr.Item("Uem")
                    .PZConf = dr.Item("Pindex")
                    .GUIDZona = dr.Item("GUID")
                    ' An empty GUID is replaced with a new one and queued for write-back, so later
                    ' loads read the same identifier.
                    If .GUIDZona = "" Then
                        .GUIDZona = Guid.NewGuid.ToString()
                        CmdScript.Add(New KeyValuePair(Of Long, String)(.id, .GUIDZona))
                    End If

                    .EscludiRaffrescamento_SerreSolari = dr.Item("EscludiRaffrescamento_SerreSolari")

                    .Classificazione = dr.Item("classificazione")
                    ' Each unheated zone gets exactly one placeholder room at index 1, named "-"
                    ' with id 0.
                    .numLoc = 1
                    ReDim Preserve .Locali_Nomi(.numLoc)
                    ReDim Preserve .idLocale(.numLoc)
                    .Locali_Nomi(.numLoc) = "-"
                    .idLocale(.numLoc) = 0
                End With
            Loop
            ' Each queued zone id gets its generated GUID written into ZoneNonRiscaldate.
            For Each s As KeyValuePair(Of Long, String) In CmdScript
                cmdTrovo.CommandText = "UPDATE ZoneNonRiscaldate SET [Guid]=@guid WHERE IDZonaN=@idZonaN"
                cmdTrovo.Parameters.Clear()
                cmdTrovo.Parameters.AddWithValue("@guid", s.Value)
                cmdTrovo.Parameters.AddWithValue("@idZonaN", s.Key)
                cmdTrovo.ExecuteNonQuery()
            Next
        End If
        dr.Close()

        ' Structures are loaded with the same open connection, after both zone arrays are filled.
        AggiornaStrutture(folder, progettoCorrente, cnn)

        clHelperDBSqlCE.ChiudiDB(cnn)

    End Sub

End Class
