' Loads the heat-loss records of heated zones (table Dispersioni) and then of unheated zones
' (table DispersioniNon) into a Syncfusion grid, grouped under one title row per zone and room. It
' first runs UPDATE statements that replace nulls in both tables with defaults, so the readers
' that follow get usable values. Then two passes, one per table, share a single connection, a
' running grid row counter i and reused row arrays. Each pass builds the group titles, writes
' record rows with title and blank separator rows, and collects links between thermal bridges and
' other structures. At the end it labels bridge rows with the name of their linked structure,
' returns the next free incremental id and calls the area and column-resize helpers.
Imports System.IO
Imports System.Math
Imports System.Data.SqlServerCe
Imports Syncfusion.Windows.Forms.Grid

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clHelperDBSqlCE
Imports TERMOLOG.Archivi.ClGlobal

Partial Public Class ctrDispersioni
    Inherits UserControl

    ''' <summary>
    ''' POPOLA la tabella Dispersioni, dato in ingresso il database
    ''' </summary>
    ''' <param name="Dove"></param>
    ''' <param name="ImageList1"></param>
    ''' <param name="p_IDIncrementale">Id Incrementale</param>
    ''' <param name="tutto">True = carica tutto. False = carica solo le dispersioni collegate alla grafica.</param>
    Public Shared Sub TabellaDispersioni_Mostra(ByVal Dove As GridControl, ByVal ImageList1 As ImageList, ByRef p_IDIncrementale As Integer, ByVal tutto As Boolean, Optional ByRef lblContaDispersioni As Label = Nothing, Optional ByVal locazione As Point = Nothing)
        ' Any runtime error, such as a missing dictionary key, a DBNull in CInt or a reader
        ' ordinal out of range, is skipped and the next statement runs, so a failure leaves the
        ' grid partly filled without any message.
        On Error Resume Next

        Dim strSQL As String
        Dim RS As SqlCeDataReader, i As Integer, i_provv As Long, TuttoOK As Boolean
        Dim Vet(,) As String
        Dim fatt As Integer, dictTipologia As New Dictionary(Of String, String)
        Dim righe As New List(Of GridRangeInfo)
        Dim frm As frmTermolog

        ' Returning here happens before the grid is hidden or cleared, so the grid keeps its
        ' previous contents.
        If ClGlobal.folderTemp = "" Then Exit Sub

        Dim percorso_logfile As String = System.IO.Path.Combine(Programma.Folder_My(True), "log.txt")
        Dim log_file_exists As Boolean

        ' The presence of log.txt is the only switch for the timing trace written below; without
        ' it no timing file is touched.
        If File.Exists(percorso_logfile) Then

            log_file_exists = True

        End If

        ' inizia
        Dim sw As New Stopwatch

        sw.Reset()
        sw.Start()

        Dim percorso_timing_file As String = System.IO.Path.Combine(Programma.Folder_My(True), "timing_tabella_dispersioni.txt")

        If log_file_exists Then

            ' This first write passes append False, so every call truncates the timing file; every
            ' later write appends to it.
            My.Computer.FileSystem.WriteAllText(percorso_timing_file, "INIZIO: " & sw.ElapsedMilliseconds.ToString & vbNewLine, False)

        End If

        ' fatt is the countdown of records left until the next progress bar update.
        fatt = fld_FattoreEsposizione
        Dim dict_colonna_Titolo As New Dictionary(Of String, String)

        frm = Nothing
        ' Hiding the grid and calling BeginUpdate stops repaints while thousands of cells are
        ' written; EndUpdate and Visible = True at the end undo both.
        Dove.Visible = False

        TabellaDispersioni_PulisciEFormatta(Dove, ImageList1)

        Dove.BeginUpdate()

        Dim bool_TabellaDispersioni_Mostra_zona_locale = True

        'per progresso
        Dim cn1 As SqlCeConnection = ApriConnessioneDB(True)
        ' This one command object is reused for the counts, the normalising updates and both
        ' SELECTs; the connection is closed by ChiudiDB near the end.
        Dim Cur1 As SqlCeCommand = cn1.CreateCommand
        Dim total As Integer, step1 As Integer
        ' total adds up the rows of both tables and is used only to size and step the progress
        ' bar.
        Cur1.CommandText = "SELECT COUNT(*) AS Numero FROM Dispersioni"
        RS = Cur1.ExecuteReader
        If RS.Read Then
            total = RS("Numero")
        End If
        RS.Close()
        Cur1.CommandText = "SELECT COUNT(*) AS Numero FROM DispersioniNon"
        RS = Cur1.ExecuteReader
        If RS.Read Then
            total = total + RS("Numero")
        End If
        RS.Close()
        RS = Nothing

        ' The step grows with the table size: for example, 60 rows give 5, 300 rows give
        ' fld_FattoreEsposizione, 700 rows give 50 and 2000 rows give 250.
        If TuttoOK And total > 0 Then
            frm.ProgressBar.Maximum = total

            If total < 100 Then
                step1 = 5
            ElseIf total >= 100 And total < 500 Then
                step1 = fld_FattoreEsposizione
            ElseIf total >= 500 And total < 1000 Then
                step1 = 50

            Else
                step1 = 250
            End If


        End If

        ' Sizing the grid up front avoids growing it for every record; the loop adds 1000 rows
        ' whenever i passes the count, and the final count is set to i + 50.
        Dove.RowCount = 10000

        If log_file_exists Then

            My.Computer.FileSystem.WriteAllText(percorso_timing_file, "Inizio EXECUTE: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

        End If

        Dim list_sql_DB As New List(Of String)

        ' The cleanup of guidapporti is queued only when at least one row is linked to graphics;
        ' it blanks references to apporti rows that no longer exist.
        Cur1.CommandText = "SELECT COUNT(*) FROM Dispersioni WHERE dispersioni.GUIDGrafica<>'-1'"
        Dim conteggio As Integer = Cur1.ExecuteScalar
        If conteggio > 0 Then
            list_sql_DB.Add("UPDATE Dispersioni SET dispersioni.guidapporti='' WHERE dispersioni.GUIDGrafica<>'-1' AND dispersioni.guidapporti<>'' AND dispersioni.guidapporti NOT IN (SELECT apporti.guidapporti FROM apporti)")
        End If

        ' These defaults remove the nulls that the reading loop would otherwise pass to CInt or to
        ' Double cells; for example, a null or 0 NElementi becomes 1.
        list_sql_DB.Add("UPDATE Dispersioni SET FattoreEsposizione=1 WHERE [FattoreEsposizione] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET NElementi=1 WHERE [NElementi] Is Null OR [NElementi]=0")
        list_sql_DB.Add("UPDATE Dispersioni SET boolSpecificaGamma=0 WHERE [boolSpecificaGamma] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET MaggPonteTermico11300=0 WHERE [MaggPonteTermico11300] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET indexMaggPonteTermico11300=0 WHERE [indexMaggPonteTermico11300] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET apportosolare=0 WHERE [apportosolare] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET schermo=0 WHERE [schermo] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET idLocale=0 WHERE [idLocale] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET NonSostituibile=0 WHERE [NonSostituibile] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Btrg11300=0 WHERE [Btrg11300] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET indexAmbienteConfinante11300=0 WHERE [indexAmbienteConfinante11300] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET cmbTetto=0 WHERE [cmbTetto] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET NonSostituibile=0 WHERE [NonSostituibile] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Nota='' WHERE [Nota] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Gruppo='' WHERE [Gruppo] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET GUIDStrutturaAssociata='' WHERE [GUIDStrutturaAssociata] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Codice='-' WHERE [Codice] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET AreaDetratta=0 WHERE [AreaDetratta] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Altezza1=0 WHERE [Altezza1] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Altezza2=0 WHERE [Altezza2] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Base=0 WHERE [Base] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET AreaSingolaNetta=0 WHERE [AreaSingolaNetta] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Altezza1Netta=0 WHERE [Altezza1Netta] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Altezza2Netta=0 WHERE [Altezza2Netta] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET BaseNetta=0 WHERE [BaseNetta] Is Null")
        list_sql_DB.Add("UPDATE Dispersioni SET Sonda=0 WHERE [Sonda] Is Null")
        list_sql_DB.Add("UPDATE dispersioni SET guiddispersione='' WHERE [guiddispersione] Is Null")

        conteggio = 0

        Cur1.CommandText = "SELECT COUNT(*) FROM dispersioniNon WHERE dispersioniNon.GUIDGrafica<>'-1'"
        conteggio = Cur1.ExecuteScalar
        If conteggio > 0 Then
            list_sql_DB.Add("UPDATE dispersioniNon SET dispersioniNon.guidapporti='' WHERE dispersioniNon.GUIDGrafica<>'-1' AND dispersioniNon.guidapporti<>'' AND dispersioniNon.guidapporti NOT IN (SELECT apporti.guidapporti FROM apporti)")
        End If

        list_sql_DB.Add("UPDATE dispersioniNon SET FattoreEsposizione=1 WHERE [FattoreEsposizione] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET NElementi=1 WHERE [NElementi] Is Null OR NElementi=0")
        list_sql_DB.Add("UPDATE dispersioniNon SET boolSpecificaGamma=0 WHERE [boolSpecificaGamma] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET MaggPonteTermico11300=0 WHERE [MaggPonteTermico11300] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET indexMaggPonteTermico11300=0 WHERE [indexMaggPonteTermico11300] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET apportosolare=0 WHERE [apportosolare] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET schermo=0 WHERE [schermo] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET idLocale=0 WHERE [idLocale] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET NonSostituibile=0 WHERE [NonSostituibile] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET Nota='' WHERE [Nota] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET Gruppo='' WHERE [Gruppo] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET Codice='-' WHERE [Codice] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET AreaDetratta=0 WHERE [AreaDetratta] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET Altezza1=0 WHERE [Altezza1] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET Altezza2=0 WHERE [Altezza2] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET Base=0 WHERE [Base] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET AreaSingolaNetta=0 WHERE [AreaSingolaNetta] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET Altezza1Netta=0 WHERE [Altezza1Netta] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET Altezza2Netta=0 WHERE [Altezza2Netta] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET BaseNetta=0 WHERE [BaseNetta] Is Null")
        list_sql_DB.Add("UPDATE dispersioniNon SET guiddispersione='' WHERE [guiddispersione] Is Null")


        ' The statements run in list order, and all of them finish before either SELECT, so both
        ' readers see the normalised values.
        For Each sql As String In list_sql_DB

            Cur1.CommandText = sql

            Cur1.ExecuteNonQuery()

        Next

        If log_file_exists Then

            My.Computer.FileSystem.WriteAllText(percorso_timing_file, "Fine EXECUTE: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

        End If

        ' Vet (strings) and V (doubles) are one-row arrays reused for every record and written
        ' with PopulateValues, so any slot that is not rewritten keeps the previous record's
        ' value.
        ReDim Vet(0, fld_GUIDApporti - 1)
        ' When the project flag IsLombardia is set, thermal bridges with no linked structure are
        ' highlighted in the heated pass.
        Dim V(0, fld_GUIDApporti - 1) As Double, _monitora_TS_nuovo As Boolean = prog.IsLombardia
        ' rowindex holds grid rows of thermal bridges. List_nomi_ponte_termico and
        ' List_TitoliColonnaTipologia are parallel lists, so index z pairs a pattern such as
        ' "|0007|" with the name of the row that carries it.
        Dim rowindex As New List(Of Integer)
        Dim List_nomi_ponte_termico As New List(Of String)
        Dim List_TitoliColonnaTipologia As New List(Of String)
        ' This holds one counter per zone/room group of the current pass, in the same order as the
        ' title rows.
        Dim List_conta_singola_dispersione As New List(Of Integer)
        Dim totale_dispersioni As Integer = 0

        Dim j As Integer = 1
        Dim idZona As Integer
        Dim idLocale As Integer
        Dim interotot As String

        ' Pass j = 1 reads Dispersioni and pass j = 2 reads DispersioniNon; i is not reset, so the
        ' second table's rows continue below the first.
        Do

            righe.Clear()
            List_conta_singola_dispersione.Clear()

            If log_file_exists Then

                My.Computer.FileSystem.WriteAllText(percorso_timing_file, "Inizio DIZIONARIO: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

            End If
            ' Keys are "zoneId-roomId" built from positive ids in both passes, for example "3-2".
            ' Unheated titles are built with the negated zone id. A duplicate key makes Add fail,
            ' and that error is skipped.
            dict_colonna_Titolo.Clear()

            If j = 1 Then

                For idZona = 1 To prog.IstanzaProprieta.gb_numZone
                    For idLocale = 1 To prog.IstanzaProprieta.gb_Zone(idZona).numLoc

                        interotot = String.Concat(prog.IstanzaProprieta.gb_Zone(idZona).id.ToString, "-", prog.IstanzaProprieta.gb_Zone(idZona).idLocale(idLocale).ToString)

                        dict_colonna_Titolo.Add(interotot, Stringa_Titolo_UI_Zona_Locale_ConID(prog.IstanzaProprieta.gb_Zone(idZona).id, prog.IstanzaProprieta.gb_Zone(idZona).idLocale(idLocale)))

                    Next

                Next

            Else

                For idZona = 1 To prog.IstanzaProprieta.gb_numZoneNon
                    For idLocale = 1 To prog.IstanzaProprieta.gb_ZoneNon(idZona).numLoc

                        interotot = String.Concat(prog.IstanzaProprieta.gb_ZoneNon(idZona).id.ToString, "-", prog.IstanzaProprieta.gb_ZoneNon(idZona).idLocale(idLocale).ToString)

                        dict_colonna_Titolo.Add(interotot, Stringa_Titolo_UI_Zona_Locale_ConID(-prog.IstanzaProprieta.gb_ZoneNon(idZona).id, prog.IstanzaProprieta.gb_ZoneNon(idZona).idLocale(idLocale)))

                    Next

                Next

            End If

            If log_file_exists Then

                My.Computer.FileSystem.WriteAllText(percorso_timing_file, "Fine DIZIONARIO: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

            End If

            ' The flag is True only in the first pass. It chooses the table and decides whether
            ' the association columns, which only the Dispersioni SELECT returns, are read.
            bool_TabellaDispersioni_Mostra_zona_locale = j = 1

            ' With tutto False, only rows whose GUIDGrafica is not '-1' are loaded. Ordering by
            ' zone, then room, then crono keeps each group's records together, which the
            ' group-change test below depends on.
            If tutto Then
                If bool_TabellaDispersioni_Mostra_zona_locale = True Then

                    strSQL = "SELECT nome, area, direzione, k,tipo, idZona, idLocale, verso, gruppo, tipostru, idStruttura, schermo, apportosolare, GUIDApporti, GUIDGrafica, MaggPonteTermico11300, indexMaggPonteTermico11300, NElementi, nota, codice, FattoreEsposizione, AreaDetratta, areaNetta, Altezza1, Altezza2, Base, AreaSingola, crono, gamma, beta, boolSpecificaGamma, Sonda, GUIDStrutturaAssociata, Btrg11300, indexAmbienteConfinante11300, NonSostituibile, cmbTetto,Altezza1Netta,Altezza2Netta,AreaSingolaNetta,BaseNetta,guiddispersione FROM Dispersioni ORDER BY idzona,idlocale,crono" 'Attenzione deve restare la while!!!!!
                Else
                    strSQL = "SELECT nome, area, direzione, k,tipo, idZona, idLocale, verso, gruppo, tipostru, idStruttura, schermo, apportosolare, GUIDApporti, GUIDGrafica, MaggPonteTermico11300, indexMaggPonteTermico11300, NElementi, nota, codice, FattoreEsposizione, AreaDetratta, areaNetta, Altezza1, Altezza2, Base, AreaSingola, crono, gamma, beta, boolSpecificaGamma, Sonda,Altezza1Netta,Altezza2Netta,AreaSingolaNetta,BaseNetta,guiddispersione FROM DispersioniNon ORDER BY idzona,crono" 'Attenzione deve restare la while!!!!!
                End If
            Else
                If bool_TabellaDispersioni_Mostra_zona_locale = True Then
                    strSQL = "SELECT nome, area, direzione, k,tipo, idZona, idLocale, verso, gruppo, tipostru, idStruttura, schermo, apportosolare, GUIDApporti, GUIDGrafica, MaggPonteTermico11300, indexMaggPonteTermico11300, NElementi, nota, codice, FattoreEsposizione, AreaDetratta, areaNetta, Altezza1, Altezza2, Base, AreaSingola, crono, gamma, beta, boolSpecificaGamma, Sonda, GUIDStrutturaAssociata, Btrg11300, indexAmbienteConfinante11300, NonSostituibile,  cmbTetto,Altezza1Netta,Altezza2Netta,AreaSingolaNetta,BaseNetta,guiddispersione FROM Dispersioni WHERE GUIDGrafica<>'-1' ORDER BY idzona,idlocale,crono" 'Attenzione deve restare la while!!!!!
                Else

                    strSQL = "SELECT nome, area, direzione, k,tipo, idZona, idLocale, verso, gruppo, tipostru, idStruttura, schermo, apportosolare, GUIDApporti, GUIDGrafica, MaggPonteTermico11300, indexMaggPonteTermico11300, NElementi, nota, codice, FattoreEsposizione, AreaDetratta, areaNetta, Altezza1, Altezza2, Base, AreaSingola, crono, gamma, beta, boolSpecificaGamma, Sonda,Altezza1Netta,Altezza2Netta,AreaSingolaNetta,BaseNetta,guiddispersione FROM DispersioniNon WHERE GUIDGrafica<>'-1' ORDER BY idzona,crono" 'Attenzione deve restare la while!!!!!
                End If
            End If

            Cur1.CommandText = strSQL
            Dim RS2 As SqlCeDataReader = Cur1.ExecuteReader

            Dim prima_volta_foreach = True

            ' An unnamed grid skips the extra hidden columns (heights, gamma, beta, net sizes,
            ' GUID); only the visible columns and bookkeeping columns are written.
            Dim _monitora_TS_solo_condizione_locale As Boolean = Dove.Name = ""

            ' The value -1000 cannot equal a real zone or room id, so the first record always
            ' opens a new group.
            Dim iZ As Integer = -1000
            Dim iL As Integer = -1000

            If log_file_exists Then

                My.Computer.FileSystem.WriteAllText(percorso_timing_file, "INIZIO ciclo: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

            End If

            If Not RS2.IsClosed Then
                Do While RS2.Read


                    i = i + 1

                    Dim j_Z_L = 0
                    If i > Dove.RowCount Then
                        Dove.RowCount += 1000
                    End If

                    ' Unheated zone ids are negated, so heated zone 2 and unheated zone 2 count as
                    ' different groups. For example, an unheated zone 2 is stored as -2 in the
                    ' fld_boolSonda column.
                    If bool_TabellaDispersioni_Mostra_zona_locale Then
                        j_Z_L = RS2(5)
                    Else
                        j_Z_L = -RS2(5)
                    End If

                    ' When the zone or room changes, a blank row first closes the previous group
                    ' using the old iZ and iL, then a title row opens the new one. For example, if
                    ' the blank row lands at row 20, the title goes to 21 and the record to 22.
                    If iZ <> j_Z_L Or iL <> RS2(6) Then

                        If Not prima_volta_foreach Then

                            TabellaDispersioni_RigaVuota_UI_Zona_Locale(Dove, righe, i, iZ, iL, True)
                            i = i + 1

                        End If

                        ' The absolute value is used because the title keys were built from
                        ' positive zone ids in both passes.
                        Dim indice_useless As Integer = Abs(j_Z_L)
                        interotot = String.Concat(indice_useless.ToString, "-", RS2(6).ToString)

                        TabellaDispersioni_Titolo_UI_Zona_Locale(Dove, righe, i, j_Z_L, CInt(RS2(6)), dict_colonna_Titolo(interotot), True)

                        ' The new group's counter starts at 0 and is incremented for this record
                        ' and each later record of the same group.
                        List_conta_singola_dispersione.Add(0)

                        i = i + 1

                    End If

                    prima_volta_foreach = False

                    iZ = j_Z_L
                    iL = RS2(6)

                    List_conta_singola_dispersione(List_conta_singola_dispersione.Count - 1) += 1
                    totale_dispersioni += 1

                    ' The fld_ constants serve both as reader ordinals into the SELECT column list
                    ' and as grid column numbers, so the SELECT column order must not change
                    ' without checking them.
                    Vet(0, 0) = RS2(fld_codice).ToString 'Codice
                    ' Records with tipo 3 get their name indented by spazio; the same test sets
                    ' the boolean in column 15.
                    If RS2(4) = 3 Then
                        Vet(0, 1) = spazio & RS2(0).ToString 'Nome
                    Else
                        Vet(0, 1) = RS2(0).ToString 'Nome
                    End If

                    Vet(0, 3) = RS2(7).ToString 'Verso
                    Vet(0, 4) = RS2(2).ToString 'Direzione
                    Vet(0, fld_idStruttura) = RS2(8).ToString
                    Vet(0, fld_schermo) = RS2(fld_nota).ToString
                    ' The key joins tipostru and the structure id, so
                    ' TabellaDispersioni_ScriviColonnaTipologia runs once per distinct pair, and
                    ' later records with the same pair reuse the cached text.
                    Dim chiave As String = String.Concat(RS2(9).ToString, RS2(fld_idStruttura).ToString)

                    If dictTipologia.ContainsKey(chiave) Then
                        Vet(0, 2) = dictTipologia(chiave)
                    Else
                        Vet(0, 2) = TabellaDispersioni_ScriviColonnaTipologia(RS2(9), RS2(fld_idStruttura), i)
                        dictTipologia.Add(chiave, Vet(0, 2))
                    End If



                    ' These slots are blanked so that no text from the previous record, held in
                    ' the reused Vet, is written into columns 5 to 9.
                    Vet(0, 5) = ""
                    Vet(0, 6) = ""
                    Vet(0, 7) = ""
                    Vet(0, 8) = ""
                    Vet(0, 9) = ""

                    ' Columns 1 to 12 are written from Vet first; the numeric block written from V
                    ' at column 6 onward then overwrites the blanked slots.
                    Dove.PopulateValues(GridRangeInfo.Cells(i, 1, i, 12), Vet)

                    Dove(i, 8).CellType = "Double"
                    Dove(i, 8).Format = "0.00"

                    ' The five doubles are exposure factor, area, detracted area, net area and K,
                    ' read by ordinal in the SELECT order.
                    V(0, 0) = RS2(fld_FattoreEsposizione)
                    V(0, 1) = RS2(1) 'Area
                    V(0, 2) = RS2(fld_AreaDetratta) 'AreaDetratta
                    V(0, 3) = RS2(fld_areaNetta) 'areanetta
                    V(0, 4) = RS2(3) 'K

                    Dove.PopulateValues(GridRangeInfo.Cells(i, 6, i, fld_idStruttura), V)

                    Dove.RowStyles(i).VerticalAlignment = GridVerticalAlignment.Middle

                    ' These hidden columns hold type, structure id, element count and the signed
                    ' zone id. fld_boolSonda and column 32 (the room) are read back at the end of
                    ' the pass to close the last group.
                    Dove(i, 16).CellValue = RS2(9) 'idtipostru
                    Dove(i, fld_NElementi).CellValue = RS2(fld_idStruttura) 'IdStruttura
                    Dove(i, fld_gamma).CellValue = RS2(fld_NElementi) 'Nelementi

                    Dove(i, fld_boolSonda).CellValue = j_Z_L

                    If Not _monitora_TS_solo_condizione_locale Then

                        V(0, 0) = RS2(fld_Altezza1)
                        V(0, 1) = RS2(fld_Altezza2)
                        V(0, 2) = RS2(fld_Base)

                        Dove.PopulateValues(GridRangeInfo.Cells(i, fld_codice, i, fld_AreaDetratta), V)

                        Dove(i, fld_areaNetta).CellValue = RS2(fld_AreaSingola) 'AreaSingola

                        Dove(i, 34).CellValue = RS2(fld_gamma)
                        Dove(i, 35).CellValue = RS2(fld_beta)
                        Dove(i, fld_AreaSingola).CellValue = RS2(15)
                        Dove(i, fld_crono).CellValue = RS2(16)
                        Dove(i, fld_GUIDGrafica).CellValue = CInt(RS2(fld_schermo))

                        ' These fields are read by name because both SELECTs list them under the
                        ' same names.
                        V(0, 0) = RS2("AreaSingolaNetta")
                        V(0, 1) = RS2("Altezza1Netta")
                        V(0, 2) = RS2("Altezza2Netta")
                        V(0, 3) = RS2("BaseNetta")

                        Dove.PopulateValues(GridRangeInfo.Cells(i, 38, i, 41), V)

                        Dove(i, 36).CellValue = CInt(RS2(fld_boolSpecificaGamma))
                        ' Column 15 gets a Boolean value: True when tipo is 3.
                        Dove(i, 15).CellValue = RS2(4) = 3


                        Dove(i, 42).CellValue = CInt(RS2(fld_boolSonda))


                        Dove(i, nColonneTotali).CellValue = RS2("guiddispersione")

                    End If

                    Dove(i, fld_Base).Text = RS2(fld_GUIDApporti).ToString

                    Dove(i, fld_Altezza1).Text = RS2(fld_GUIDGrafica).ToString

                    Dove(i, 32).Text = RS2(6).ToString

                    ' Reader ordinal 12 is apportosolare in both SELECT lists, stored as an
                    ' integer.
                    Dove(i, fld_GUIDApporti).CellValue = CInt(RS2(12))

                    'PATCH TEMPORANEA x non perdere la funzionalità inserita in PromemoriaSelDispersione
                    'utile per trovare più FACILMENTE le dispersioni associate a strutture lineari oppure tutte
                    If bool_TabellaDispersioni_Mostra_zona_locale = True Then


                        ' The value is split on "_", and its third part holds either one structure
                        ' id or several ids joined by "|". A single id goes into the nota column
                        ' padded to four digits, so "7" becomes "0007". i_provv keeps the highest
                        ' id seen; for example, "3|12" raises it to at least 12.
                        If RS2("GUIDStrutturaAssociata") <> "" Then

                            Dim aa() As String = Split(RS2("GUIDStrutturaAssociata"), "_")
                            If aa.Count >= 2 Then
                                If aa(2).Contains("|") Then

                                    Dim vettore_ID_strutture_lineari() As String = Split(aa(2), "|")
                                    Dove(i, fld_nota).Text = aa(2) 'lo rimergo subito
                                    For idx As Integer = 0 To vettore_ID_strutture_lineari.Length - 1
                                        i_provv = Max(i_provv, CInt(vettore_ID_strutture_lineari(idx)))
                                    Next
                                Else
                                    Dove(i, fld_nota).Text = CInt(aa(2)).ToString("0000") 'mi riporto nella col nota il valore della struttura associata
                                    i_provv = Max(i_provv, CInt(aa(2))) 'trovo il massimo indice
                                End If
                            End If

                            ' Bridge rows are only remembered here. Every other linked row
                            ' registers its id pattern and name, so after both passes each bridge
                            ' can find its structure whatever the row order.
                            If Dove(i, 16).CellValue = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then


                                rowindex.Add(i)

                            Else
                                If aa.Count >= 2 Then

                                    If IsNumeric(aa(2)) Then
                                        ' The id is wrapped in pipes so that the Contains test
                                        ' below matches whole ids: "|0012|" does not contain
                                        ' "|0001|".
                                        List_nomi_ponte_termico.Add("|" & CInt(aa(2)).ToString("0000") & "|")
                                    Else
                                        List_nomi_ponte_termico.Add("|" & aa(2) & "|")
                                    End If

                                    List_TitoliColonnaTipologia.Add(Dove(i, 1).Text) 'Nome

                                End If

                            End If

                        End If

                        If Not _monitora_TS_solo_condizione_locale Then

                            ' These columns exist only in the Dispersioni SELECT, which is why
                            ' they are read only in the heated pass.
                            Dove(i, 33).CellValue = RS2("NonSostituibile")
                            Dove(i, fld_beta).CellValue = RS2("Btrg11300")
                            Dove(i, fld_boolSpecificaGamma).CellValue = RS2("indexAmbienteConfinante11300")
                            Dove(i, 37).CellValue = RS2("cmbTetto")

                        End If

                        If _monitora_TS_nuovo Then
                            ' A bridge whose nota is still empty found no linked structure in its
                            ' GUIDStrutturaAssociata. Its name turns blue and two tooltips explain
                            ' this.
                            If Dove(i, 16).CellValue = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE AndAlso Dove(i, fld_nota).Text = "" Then
                                Dove(i, 2).TextColor = Color.RoyalBlue
                                Dove(i, 2).CellTipText = My.Resources.Questo_ponte_termico_non_è_ass
                                Dove(i, 12).CellTipText = My.Resources.Non_associato_a_nessuna_strutt
                            End If
                        End If


                    End If

                    ' rileggo la valutazione dei colori X segnalare problemi in ponte termico
                    TabellaDispersioni_AggiornaIcone(Dove, i)

                    ' The progress bar moves forward by step1 once every step1 records and is
                    ' capped at total so its value never exceeds its maximum.
                    If TuttoOK AndAlso fatt = 0 Then
                        fatt = step1
                        If frm.ProgressBar.Value + step1 > frm.ProgressBar.Maximum Then
                            frm.ProgressBar.Value = total
                        Else
                            frm.ProgressBar.Value += step1
                        End If
                        frm.StatusStrip1.Refresh()
                    Else
                        fatt -= 1
                    End If

                Loop

            End If

            If log_file_exists Then

                My.Computer.FileSystem.WriteAllText(percorso_timing_file, "FINE ciclo: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

            End If

            ' The title and blank ranges collected in righe are merged as covered ranges. Reading
            ' righe(q * 2) assumes each group added its title and then its blank. For example,
            ' with three groups holding T0, B0, T1, B1, T2, q = 2 reads righe(4), whose title gets
            ' " (5 dispersioni)" appended when that group had five records.
            If righe.Count > 0 Then
                Dove.CoveredRanges.AddRange(righe.ToArray)


                For q = 0 To List_conta_singola_dispersione.Count - 1

                    Dove(righe(q * 2).Top, 1).Text &= String.Format(" ({0} dispersioni)", List_conta_singola_dispersione(q))

                Next

            End If

            ' The last group of a pass gets its closing blank row here; its zone and room are read
            ' back from the hidden columns of the last record row.
            If Not prima_volta_foreach Then

                i += 1

                TabellaDispersioni_RigaVuota_UI_Zona_Locale(Dove, righe, i, CInt(Dove(i - 1, fld_boolSonda).CellValue), CInt(Dove(i - 1, 32).CellValue), True)

            End If

            ' The reader is closed before the next pass opens a new one on the same command.
            RS2.Close()
            j += 1

        Loop While j <= 2


        If lblContaDispersioni IsNot Nothing Then

            ' The count covers both passes, because totale_dispersioni is never reset between
            ' them.
            lblContaDispersioni.Text = String.Format("{0} dispersioni presenti", totale_dispersioni)
            lblContaDispersioni.Location = locazione

        End If


        ' Each bridge's nota, for example "0007", becomes "|0007|" and is searched for in the
        ' registered patterns. The name paired with the first match is appended in brackets to the
        ' bridge's column 2, and later matches are ignored.
        If rowindex.Count > 0 Then

            For indiceRiga = 0 To rowindex.Count - 1

                Dim nome_ponte_termico As String = Dove(rowindex(indiceRiga), fld_nota).Text
                Dim sPattern As String = String.Format("|{0}|", nome_ponte_termico)

                For z = 0 To List_nomi_ponte_termico.Count - 1

                    If Not List_nomi_ponte_termico(z).Contains(sPattern) Then
                        Continue For
                    End If

                    Dove(rowindex(indiceRiga), 2).Text &= String.Format(" ({0})", List_TitoliColonnaTipologia(z))

                    Exit For

                Next

            Next


        End If

        ' The pre-sized row count is cut back to the last written row plus 50 empty rows.
        Dove.RowCount = i + 50

        ChiudiDB(cn1)
        ' The caller receives one more than the highest linked structure id, so it receives 1 when
        ' no row was linked.
        p_IDIncrementale = i_provv + 1

        If log_file_exists Then

            My.Computer.FileSystem.WriteAllText(percorso_timing_file, "INIZIO TabellaDispersioni_SistemaAreeEDetrazioni: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

        End If

        ' This runs only after both passes, so it works on the finished grid including both
        ' tables.
        TabellaDispersioni_SistemaAreeEDetrazioni(Dove)

        If log_file_exists Then

            My.Computer.FileSystem.WriteAllText(percorso_timing_file, "FINE TabellaDispersioni_SistemaAreeEDetrazioni: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

        End If

        If log_file_exists Then

            My.Computer.FileSystem.WriteAllText(percorso_timing_file, "INIZIO TabellaDispersioni_ResizeColonne: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

        End If

        TabellaDispersioni_ResizeColonne(Dove)

        If log_file_exists Then

            My.Computer.FileSystem.WriteAllText(percorso_timing_file, "FINE TabellaDispersioni_ResizeColonne: " & sw.ElapsedMilliseconds.ToString & vbNewLine, True)

        End If

        If TuttoOK Then
            frm.ProgressBar.Visible = False
            frm.lblStatus.Visible = False
        End If
        ' The first cell is made current and scrolled into view before painting resumes. Modified
        ' is reset so that loading is not taken for a user edit.
        Dove.CurrentCell.Activate(1, 1, GridSetCurrentCellOptions.ScrollInView)
        Dove.EndUpdate()
        Dove.Refresh()
        Dove.Modified = False
        Dove.Visible = True

        sw.Stop()

    End Sub
End Class
