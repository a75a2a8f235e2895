' Reloads the current project's zone data from the project's SQL Server CE database. It can first
' refresh the municipality's climate data, then loads heated zones with their settings and rooms,
' then unheated zones, and finally structures through AggiornaStrutture, all on one open
' connection. Heated zones are stored from index 1 of gb_Zone. dicZone maps each idZona to that
' index so that ZoneRiscaldate2 and Locali rows land on the right zone. Room arrays inside each
' zone grow in steps while rows are read and are trimmed to their final count when that zone's
' rows end.
Imports System.Data.SqlServerCe
Imports TERMOLOG.DBStrutture

Partial Public Class clDati

    ''' <summary>
    ''' folder is only used to find the database file through Nome_dbRelazioneCorrente. Passing
    ''' False for AggiornaComune skips the climate-data refresh but still reloads zones and
    ''' structures.
    ''' </summary>
    Public Shared Sub AggiornaDati_Comune_Zone_Strutture2(ByVal folder As String, ByVal progettoCorrente As clProgetto, Optional ByVal AggiornaComune As Boolean = True)
        ' With On Error Resume Next a failing statement, such as a cast from a DBNull column, is
        ' skipped and loading continues with the next statement, so a bad row can leave a zone
        ' partly filled instead of stopping the load.
        On Error Resume Next

        Dim t0 As Integer
        Dim t1 As Integer

        ' TickCount is in milliseconds, so t1 - t0 below gives the elapsed time of each phase.
        t0 = My.Computer.Clock.TickCount

        ' If the database file is missing, the method returns before the zone arrays are reset, so
        ' the project keeps the zones it already had.
        If Not System.IO.File.Exists(Strumenti.Programma.Nome_dbRelazioneCorrente(folder)) Then Return

        Dim cn As SqlCeConnection

        Call TERMOLOG.Archivi.clHelperDBSqlCE.ApriConnessione(cn, Strumenti.Programma.Nome_dbRelazioneCorrente(folder), True)

        ' Maps each heated zone's idZona to its 1-based slot in gb_Zone, so later tables keyed by
        ' idzona can find their zone without searching.
        Dim dicZone As New Dictionary(Of Integer, Integer)

        If AggiornaComune Then
            ' Climate data is refreshed before any zone is read, on the same connection.
            Call TERMOLOG.Archivi.clDati.Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(progettoCorrente.Comune, cn, progettoCorrente)

        End If

        ' ZoneRiscaldate
        progettoCorrente.IstanzaProprieta.gb_numZone = 0
        ' Index 0 holds a placeholder and is never filled from the database; zones occupy indices
        ' 1 to gb_numZone.
        progettoCorrente.IstanzaProprieta.gb_Zone = New clProprietaProgetto.TIPO_ZONE() {New clProprietaProgetto.TIPO_ZONE()}

        Dim cmd As SqlCeCommand
        Dim rd As SqlCeDataReader
        Dim rd2 As SqlCeDataReader

        cmd = cn.CreateCommand

        cmd.CommandText = "SELECT descrizione, idZona, classificazione, boolGeometriaGrafica, Classificazione, SubClassificazione, SupLorda, supUtile, volume,VolumeNetto,Hmedia,HmediaLorda,Tint,TIntEstivo,guid_ui,[guid],NEff,boolACSassente,TInt,TIntEstivo,Classificazione FROM ZoneRiscaldate"

        ' Preallocates indices 0..10, so the first ten zones fit without resizing.
        ReDim progettoCorrente.IstanzaProprieta.gb_Zone(10)

        rd = cmd.ExecuteReader

        Dim nz As Integer
        Dim z As clProprietaProgetto.TIPO_ZONE
        Dim q As clProprietaProgetto.TIPO_ZONE
        Dim s As clProprietaProgetto.TIPO_ZONE
        Dim l As clProprietaProgetto.TIPO_ZONE
        Dim z_sl As clProprietaProgetto.TIPO_ZONE
        Dim piani As System.Collections.Generic.List(Of String)
        Dim Z0 As clProprietaProgetto.TIPO_ZONE
        Dim g As Guid
        Dim riga As String
        Dim monitoraggio As Boolean

        If rd IsNot Nothing AndAlso Not rd.IsClosed Then
            While rd.Read
                ' The counter is raised before use, so the first zone goes to index 1.
                progettoCorrente.IstanzaProprieta.gb_numZone += 1

                ' Once the count reaches the array length, the array grows to count+100; e.g. with
                ' 11 slots, the 11th zone resizes it to indices 0..111.
                If progettoCorrente.IstanzaProprieta.gb_numZone >= progettoCorrente.IstanzaProprieta.gb_Zone.Length Then
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numZone + 100)
                End If

                progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numZone) = New clProprietaProgetto.TIPO_ZONE

                z = progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numZone)

                z.Nome = rd("descrizione")
                z.id = rd("idZona")
                z.Tipo = rd("classificazione")
                z.GeometriaAutomatica = rd("boolGeometriaGrafica")
                z.Classificazione = rd("Classificazione")
                z.SubClassificazione = rd("SubClassificazione")
                z.SLorda = rd("SupLorda")
                z.SUtile = rd("supUtile")
                z.VLordo = rd("volume")
                z.VNetto = rd("VolumeNetto")
                z.HNetta = rd("Hmedia")
                z.HLorda = rd("HmediaLorda")
                z.Tint_Risc = rd("Tint")
                ' Tint_Raff takes TIntEstivo as read, while Tie below is set only when the column
                ' is not null.
                z.Tint_Raff = rd("TIntEstivo")

                z.GUIDUI_ZR = rd("guid_ui")
                z.GUIDZona = rd("guid")
                z.N = rd("NEff")
                z.ACSassente = rd("boolACSassente")
                z.Til = rd("TInt")
                If Not rd("TIntEstivo") Is DBNull.Value Then z.Tie = rd("TIntEstivo")

                ' Classificazione 9 gets 90 for both FIil and FIie. Every other value, and null,
                ' gets 50.
                If Not rd("Classificazione") Is DBNull.Value AndAlso rd("Classificazione") = 9 Then 'ambiente servizio
                    z.FIil = 90
                    z.FIie = 90
                Else
                    z.FIil = 50
                    z.FIie = 50
                End If

                ' A repeated idZona makes Add throw. The error is skipped, so the id keeps
                ' pointing at its first zone, while the extra zone still counts in gb_numZone.
                dicZone.Add(z.id, progettoCorrente.IstanzaProprieta.gb_numZone)
            End While

            ' Trims the array so its upper bound equals gb_numZone, dropping the unused growth
            ' slots.
            ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numZone)

            cmd.CommandText = "SELECT idzona,boolRaffrescamentoPresente,boolIlluminazionePresente,ventilazioneGenerale,boolVentilazione_DiZona,VentilazionePercentuale,boolIlluminazionePresente_DiZona,boolIlluminazionePresente,chiusa FROM ZoneRiscaldate2"
            rd2 = cmd.ExecuteReader()
            Dim ni As Integer

            While rd2.Read()
                ' Rows whose idzona was not loaded from ZoneRiscaldate are ignored.
                If Not dicZone.ContainsKey(rd2.Item("idzona")) Then Continue While
                ni = dicZone(rd2.Item("idzona"))

                q = progettoCorrente.IstanzaProprieta.gb_Zone(ni)

                ' The table stores presence, and the zone stores absence, so both flags are
                ' negated.
                q.RAFFassente = Not rd2.Item("boolRaffrescamentoPresente")
                q.ILLAssente = Not rd2.Item("boolIlluminazionePresente")

                If Not rd2.Item("ventilazioneGenerale") Is DBNull.Value Then q.ventilazioneGenerale = rd2.Item("ventilazioneGenerale")
                If Not rd2.Item("boolVentilazione_DiZona") Is DBNull.Value Then q.VentilazioneZona = rd2.Item("boolVentilazione_DiZona")
                If Not rd2.Item("VentilazionePercentuale") Is DBNull.Value Then q.VentilazionePercentuale = rd2.Item("VentilazionePercentuale")
                If Not rd2.Item("boolIlluminazionePresente_DiZona") Is DBNull.Value Then q.illuminazioneZona = rd2.Item("boolIlluminazionePresente_DiZona")
                ' Zone-level lighting is ANDed with general lighting presence, so
                ' illuminazioneZona stays True only when both allow it. When the zone-level column
                ' is null, the existing value is ANDed instead.
                If Not rd2.Item("boolIlluminazionePresente") Is DBNull.Value Then q.illuminazioneZona = q.illuminazioneZona And rd2.Item("boolIlluminazionePresente")
                If Not rd2.Item("chiusa") Is DBNull.Value Then q.Chiusa = rd2.Item("chiusa")

            End While
            rd2.Close()

            ' Ordering by idzona keeps each zone's rooms together, which the change-of-zone check
            ' below depends on.
            cmd.CommandText = "SELECT * FROM Locali ORDER BY idzona"
            rd2 = cmd.ExecuteReader()
            If Not rd2.IsClosed Then
                While rd2.Read()
                    If Not dicZone.ContainsKey(rd2.Item("idzona")) Then Continue While
                    ' nz holds the idzona of the previous room row, with 0 meaning no row yet.
                    ' When the id changes, ni still points at the previous zone, whose room arrays
                    ' are then trimmed.
                    If nz > 0 Then
                        If nz <> rd2.Item("idzona") Then
                            s = progettoCorrente.IstanzaProprieta.gb_Zone(ni)

                            ' Trimming to numLoc leaves indices 0..numLoc. Rooms are stored from
                            ' 1, as with zones.
                            ReDim Preserve s.Locali_Nomi(s.numLoc)
                            ReDim Preserve s.idLocale(s.numLoc)
                            ReDim Preserve s.Locali_Vnetto(s.numLoc)
                            ReDim Preserve s.Locali_Sutile(s.numLoc)
                            ReDim Preserve s.Locali_Grafico(s.numLoc)
                            ReDim Preserve s.Locali_NMin(s.numLoc)
                            ReDim Preserve s.Locali_Tprogetto_H(s.numLoc)
                            ReDim Preserve s.Locali_Tprogetto_C(s.numLoc)
                            ReDim Preserve s.Locali_GUID(s.numLoc)
                            ReDim Preserve s.Locali_Hnetta(s.numLoc)
                            ReDim Preserve s.Locali_Percvent(s.numLoc)
                            ReDim Preserve s.Locali_ScheduleLocale(s.numLoc)
                            ReDim Preserve s.Locali_VentilazioneMeccanica(s.numLoc)


                            s = Nothing
                        End If
                    End If

                    ni = dicZone(rd2.Item("idzona"))

                    ' Seeds nz on the first accepted row so that no trim runs before any zone has
                    ' rooms.
                    If nz = 0 Then nz = rd2.Item("idzona")

                    l = progettoCorrente.IstanzaProprieta.gb_Zone(ni)

                    ' The room counter is per zone and 1-based.
                    l.numLoc += 1

                    ' numLoc = 1 also covers arrays not yet created, and OrElse keeps Length from
                    ' being read on them. Growth is numLoc+5: the first room gives indices 0..6,
                    ' and the 7th room (7 >= length 7) grows them to 0..12.
                    If l.numLoc = 1 OrElse l.numLoc >= l.Locali_Nomi.Length Then
                        ReDim Preserve l.Locali_Nomi(l.numLoc + 5)
                        ReDim Preserve l.idLocale(l.numLoc + 5)
                        ReDim Preserve l.Locali_Vnetto(l.numLoc + 5)
                        ReDim Preserve l.Locali_Sutile(l.numLoc + 5)
                        ReDim Preserve l.Locali_Grafico(l.numLoc + 5)
                        ReDim Preserve l.Locali_NMin(l.numLoc + 5)
                        ReDim Preserve l.Locali_Tprogetto_H(l.numLoc + 5)
                        ReDim Preserve l.Locali_Tprogetto_C(l.numLoc + 5)
                        ReDim Preserve l.Locali_GUID(l.numLoc + 5)
                        ReDim Preserve l.Locali_Hnetta(l.numLoc + 5)
                        ReDim Preserve l.Locali_Percvent(l.numLoc + 5)
                        ReDim Preserve l.Locali_ScheduleLocale(l.numLoc + 5)
                        ReDim Preserve l.Locali_VentilazioneMeccanica(l.numLoc + 5)
                    End If

                    l.Locali_Hnetta(l.numLoc) = rd2.Item("HNetta")
                    l.Locali_Nomi(l.numLoc) = rd2.Item("Locale")
                    l.idLocale(l.numLoc) = rd2.Item("IdLocale")
                    l.Locali_Vnetto(l.numLoc) = rd2.Item("Volume")
                    l.Locali_Sutile(l.numLoc) = rd2.Item("SUtile")
                    ' A room counts as graphical when its GUIDGrafica is the string "-1".
                    l.Locali_Grafico(l.numLoc) = (rd2.Item("GUIDGrafica") = "-1")
                    l.Locali_NMin(l.numLoc) = rd2.Item("NMin")
                    l.Locali_Tprogetto_H(l.numLoc) = rd2.Item("TProgetto")
                    ' A null summer design temperature defaults to 26.
                    If rd2.Item("TProgetto_C") Is DBNull.Value Then
                        l.Locali_Tprogetto_C(l.numLoc) = 26
                    Else
                        l.Locali_Tprogetto_C(l.numLoc) = rd2.Item("TProgetto_C")
                    End If
                    l.Locali_GUID(l.numLoc) = rd2.Item("GUID")
                    ' A null ventilation share defaults to 0 and a null ScheduleLocale to False.
                    If rd2.Item("VentilazioneQuota") Is DBNull.Value Then
                        l.Locali_Percvent(l.numLoc) = 0
                    Else
                        l.Locali_Percvent(l.numLoc) = rd2.Item("VentilazioneQuota")
                    End If
                    If rd2.Item("ScheduleLocale") Is DBNull.Value Then
                        l.Locali_ScheduleLocale(l.numLoc) = False
                    Else
                        l.Locali_ScheduleLocale(l.numLoc) = rd2.Item("ScheduleLocale")
                    End If
                    ' The mechanical-ventilation flag comes from dimmiSeVentilazioneMeccanica for
                    ' this room's IdLocale, not from a Locali column.
                    l.Locali_VentilazioneMeccanica(l.numLoc) = dimmiSeVentilazioneMeccanica(rd2.Item("IdLocale"))

                    ' Remembers this row's zone so the next row can detect a zone change.
                    nz = rd2.Item("idzona")

                    l = Nothing
                End While

                ' The loop trims only when the zone changes, so the last zone that had rooms is
                ' trimmed here. nz > 0 means at least one room was read.
                If nz > 0 Then
                    z_sl = progettoCorrente.IstanzaProprieta.gb_Zone(ni)

                    ReDim Preserve z_sl.Locali_Nomi(z_sl.numLoc)
                    ReDim Preserve z_sl.idLocale(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_Vnetto(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_Sutile(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_Grafico(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_NMin(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_Tprogetto_H(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_Tprogetto_C(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_GUID(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_Hnetta(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_Percvent(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_ScheduleLocale(z_sl.numLoc)
                    ReDim Preserve z_sl.Locali_VentilazioneMeccanica(z_sl.numLoc)

                    z_sl = Nothing
                End If

                rd2.Close()
            End If
        End If
        rd.Close()

        ' ZoneNonRiscaldate
        progettoCorrente.IstanzaProprieta.gb_numZoneNon = 0
        ' Same layout as heated zones: index 0 is a placeholder, and unheated zones start at index
        ' 1.
        progettoCorrente.IstanzaProprieta.gb_ZoneNon = New clProprietaProgetto.TIPO_ZONE() {New clProprietaProgetto.TIPO_ZONE()}

        cmd.CommandText = "SELECT * FROM ZoneNonRiscaldate"
        rd = cmd.ExecuteReader()
        If Not rd.IsClosed Then
            piani = New System.Collections.Generic.List(Of String)

            While rd.Read()
                progettoCorrente.IstanzaProprieta.gb_numZoneNon += 1

                ' Unlike heated zones, this array grows by exactly one slot per row, so no final
                ' trim is needed.
                ReDim Preserve progettoCorrente.IstanzaProprieta.gb_ZoneNon(progettoCorrente.IstanzaProprieta.gb_numZoneNon)

                progettoCorrente.IstanzaProprieta.gb_ZoneNon(progettoCorrente.IstanzaProprieta.gb_numZoneNon) = New clProprietaProgetto.TIPO_ZONE

                Z0 = progettoCorrente.IstanzaProprieta.gb_ZoneNon(progettoCorrente.IstanzaProprieta.gb_numZoneNon)

                Z0.Nome = rd("descrizione")
                Z0.id = rd("IDZonaN")
                ' A null TipoZNRindex is stored as 0.
                Z0.TipoZNR = IIf(rd("TipoZNRindex") Is DBNull.Value, 0, rd("TipoZNRindex"))
                Z0.VNetto = rd("Volumenetto")
                Z0.N = rd("nvero")
                ' ColoreFill is stored as an ARGB integer. When it is null, the zone is drawn in
                ' LightYellow.
                If Not rd("ColoreFill") Is DBNull.Value Then
                    Z0.ColoreFill = System.Drawing.Color.FromArgb(CInt(rd("ColoreFill")))
                Else
                    Z0.ColoreFill = System.Drawing.Color.LightYellow
                End If
                Z0.cmbAmbienteEsternoZNR = rd("listindexAmbienteConfinante")
                Z0.btrxZNR = rd("FattoreCorrezioneB")
                Z0.Tint_Raff = rd("T_raff")
                Z0.Tint_Risc = rd("T_risc")
                Z0.OccupContinuaZConf = rd("OccupazContinua")
                Z0.StessoFabbricatoZConf = rd("StessoFabbricato")
                Z0.baZConf = rd("CoefficientePosizioneB")
                Z0.UimZConf = rd("Uim")
                Z0.UemZConf = rd("Uem")
                Z0.PZConf = rd("Pindex")
                Z0.GUIDZona = rd("GUID")
                ' A zone without a GUID gets a new one in memory. The matching UPDATE is queued in
                ' piani so that the database keeps the same GUID on the next load.
                If Z0.GUIDZona = "" Then
                    g = Guid.NewGuid
                    Z0.GUIDZona = g.ToString
                    piani.Add(String.Format("UPDATE ZoneNonRiscaldate SET [Guid]='{0}' WHERE IDZonaN={1}", Z0.GUIDZona, Z0.id.ToString))
                End If
                Z0.EscludiRaffrescamento_SerreSolari = rd("EscludiRaffrescamento_SerreSolari")
                Z0.Classificazione = rd("classificazione")

                ' Each unheated zone gets one placeholder room at index 1, named "-" with id 0.
                Z0.numLoc = 1
                ReDim Preserve Z0.Locali_Nomi(Z0.numLoc)
                ReDim Preserve Z0.idLocale(Z0.numLoc)
                Z0.Locali_Nomi(Z0.numLoc) = "-"
                Z0.idLocale(Z0.numLoc) = 0

                Z0 = Nothing
            End While

            ' The queued UPDATEs run on the same command only after the reader loop has consumed
            ' every row.
            For Each riga In piani
                cmd.CommandText = riga
                cmd.ExecuteNonQuery()
            Next
        End If
        rd.Close()

        ' t1 - t0 covers connection opening, the climate refresh and both zone loads.
        t1 = My.Computer.Clock.TickCount

        ' Monitoring is on only for one specific client code. It then appends a CSV line to a
        ' fixed local file with the heated-zone count and the elapsed milliseconds.
        monitoraggio = Strumenti.Abilitazione.CodiceClienteStrong() = 61375
        If monitoraggio Then
            My.Computer.FileSystem.WriteAllText("C:\Users\DorlaZa\Documents\monitorzone.csv", progettoCorrente.IstanzaProprieta.gb_numZone.ToString & "," & (t1 - t0).ToString & vbCrLf, True)
        End If

        ' Restarting the timer from t1 makes the next measurement cover only the structure load
        ' and the connection close.
        t0 = t1

        ' Structures are loaded on the still-open connection, after the zones they may refer to
        ' are in place.
        Call AggiornaStrutture(folder, progettoCorrente, cn)

        ' The connection is closed only after AggiornaStrutture has finished with it.
        Call TERMOLOG.Archivi.clHelperDBSqlCE.ChiudiDB(cn)

        t1 = My.Computer.Clock.TickCount

        ' The second monitoring line records the structure count and the milliseconds spent since
        ' the zones were loaded.
        If monitoraggio Then
            My.Computer.FileSystem.WriteAllText("C:\Users\DorlaZa\Documents\monitorstrutture.csv", progettoCorrente.IstanzaProprieta.gb_numStrutture.ToString & "," & (t1 - t0).ToString & vbCrLf, True)
        End If
    End Sub

End Class
