' Repairs a project's SQL Server Compact database, its XML side files and the in-memory building
' model so they agree with each other before calculation. ArmonizzaInvolucro works on the building
' envelope: duplicate and orphan archive entries, zones, stored names, structure ids, default
' coefficients, transmittances (through aggiornaTrasmittanzeRelazione), zone GUIDs and the
' schedule file. ArmonizzaImpianti works on the plant model: room totals, shared ventilation
' GUIDs, storage tanks, solar systems, generators, zone branches, scenarios and heating plants,
' and then calls PulisciSolari. All of them share the state held in ClGlobal (File_DB, folderTemp,
' prog, edificio), so the model must be loaded before they run. Each public routine opens and
' closes its own connections, and the two Armonizza routines move a status-bar progress bar while
' they work.
Imports Termolog.Strumenti
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports System.Text
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports Termolog.Archivi.Elementi.clCollezioneOpache
Imports TERMOLOG.Archivi.Elementi.clCollezionePrecalcolate
Imports TERMOLOG.Archivi.Elementi.clCollezioneFinestre


''' <summary>
''' Holds only Shared routines and no fields of its own; every routine reads and writes the shared
''' project state in ClGlobal instead of taking it as parameters.
''' </summary>
Public Class clDatabase
    ''' <summary>
    ''' Runs the envelope steps in a fixed order. The archive clean-ups come first, then the zones
    ''' whose unit is gone, the window use data, the database repairs, the transmittance refresh and
    ''' the GUID repairs. The schedule file is checked last.
    ''' </summary>
    Public Shared Sub ArmonizzaInvolucro(ProgressBar As ToolStripProgressBar, lblStatus As ToolStripStatusLabel, fast As Boolean)

        ' With this statement any runtime error sends execution on to the next statement, so a
        ' step that throws does not stop the steps after it.
        On Error Resume Next

        Dim dbstring As String

        dbstring = ClGlobal.File_DB
        ' The archive clean-ups below receive only the database path and run before this routine
        ' opens its own connection further down.
        TERMOLOG.Archivi.Elementi.clCollezionePontiTermici.AllineaNomiEFile(dbstring)
        '
        'elimino i doppioni di finestra
        TERMOLOG.Archivi.Elementi.clCollezioneFinestre.EliminaDoppioni(dbstring)
        '
        'elimino i doppioni di precalcolate
        TERMOLOG.Archivi.Elementi.clCollezionePrecalcolate.EliminaDoppioni(dbstring)
        '
        Dim chM As Boolean = clCollezioneMateriali.EliminaDoppioni(dbstring)
        '
        Dim trovatibrutti As Boolean
        ' trovatibrutti and eliminato are filled by EliminaOrfani; only trovatibrutti is read
        ' below, together with the list of structure names it fills.
        Dim eliminato As Boolean
        Dim listaorfani As New List(Of String)
        ' The report only appears when EliminaOrfani returns True and also reports that affected
        ' structures were found.
        If clCollezioneOpache.EliminaOrfani(dbstring, trovatibrutti, eliminato, listaorfani) = True Then
            If trovatibrutti = True Then
                ' A blank line before and after the names makes the message show the list as a
                ' separate block, one structure per line.
                Dim rap As StringBuilder = New StringBuilder
                rap.AppendLine("")
                For Each nome In listaorfani
                    rap.AppendLine(nome)
                Next
                rap.AppendLine("")
                '
                clCollezioneMateriali.AggiornaRelazioneConMateriali(True, ClGlobal.folderTemp, False, 0)
                '
                MsgBox("Ho dovuto ripristinare i materiali delle strutture seguenti: " + rap.ToString + "Verifica prima di procedere al calcolo", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                ' The material relation has just been refreshed for the orphan case, so chM is
                ' cleared to stop the same refresh from running a second time below.
                chM = False
            End If
        End If
        '
        'se ho cancellato doppioni di materiale rinomino i file
        '
        If chM = True Then
            ' chM carries the result of the material duplicate clean-up; the material relation is
            ' refreshed only when that call returned True.
            clCollezioneMateriali.AggiornaRelazioneConMateriali(True, ClGlobal.folderTemp, False, 0)
        End If
        '
        Dim ignoraZona As Boolean
        ' idzone collects the ids of zones whose unit no longer exists in the building; their
        ' traces are removed further down.
        Dim idzone As New List(Of Integer)
        ' idzoneCondizionate stays Nothing unless the project's progressive version is below 10,
        ' and that Nothing switches off both lighting adjustments below.
        Dim idzoneCondizionate As List(Of Integer) = Nothing
        ' Residential zones go into this list and are passed to the lighting adjustment with
        ' False, while the others use True.
        Dim idzoneCondizionate_TerziarioAvanzato_2015 As New List(Of Integer)
        ' For example, progressive version 9 creates the list and sorts each zone as residential
        ' or not; version 10 or later leaves it Nothing.
        If ClGlobal.prog.VersioneTermologProgressivo < 10 Then
            idzoneCondizionate = New List(Of Integer)
        End If
        ' Zones are stored 1-based, from 1 to gb_numZone.
        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            '
            'verifico se la zona è ancora referenziata
            'per l'illuminazione
            'e in generale
            '
            ignoraZona = False
            With ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
                'Verifica se la zona è condizionata o meno
                If Not idzoneCondizionate Is Nothing Then
                    ' This split only happens when the list was created above, so for newer
                    ' projects neither lighting list gets any ids.
                    If Not .E_Residenziale(ClGlobal.prog) Then
                        idzoneCondizionate.Add(.id)
                    Else
                        'siamo nel resssidenziale e torniamo energia elettrica
                        'dobbiamo ammettere che i risultati potrebbero essere
                        'condizionati quindi attivo il controllo anche per illuminazione condizionata
                        idzoneCondizionate_TerziarioAvanzato_2015.Add(.id)
                    End If
                End If
                ' A zone is kept as soon as one unit's GUID equals its GUIDUI_ZR; the search stops
                ' at the first match.
                For j = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If ClGlobal.edificio.UnitàImmobiliari(j).GUID = .GUIDUI_ZR Then
                        ignoraZona = True
                        Exit For
                    End If
                Next
                ' With no unit matching, the zone is treated as detached from the building and its
                ' id is queued for trace removal.
                If ignoraZona = False Then idzone.Add(.id)
            End With
        Next
        '
        For Each idzona In idzone
            ' Each detached zone is cleaned separately, and each call receives the building, the
            ' project, the temp folder and the database path.
            clZonaRiscaldata_11300.EliminaTracce_ZR_LOCALI(ClGlobal.edificio, ClGlobal.prog, idzona, ClGlobal.folderTemp, dbstring)
        Next
        '
        'su illuminazione dovra' solo eliminare dal DB tutte le tracce della zona
        '
        If Not idzoneCondizionate Is Nothing Then
            ' The adjustment is skipped when the list is empty, so nothing is called for a project
            ' without non-residential zones.
            If idzoneCondizionate.Count > 0 Then
                ' True is used for the non-residential ids.
                clZonaRiscaldata_11300.Illuminazione_AdeguaAlControlloDiZona(dbstring, idzoneCondizionate, True)
            End If
        End If
        If idzoneCondizionate_TerziarioAvanzato_2015.Count > 0 Then
            ' False is used for residential ids, which is the reverse of the previous call.
            clZonaRiscaldata_11300.Illuminazione_AdeguaAlControlloDiZona(dbstring, idzoneCondizionate_TerziarioAvanzato_2015, False)
        End If

        ' The status label and progress bar are only shown from here, so the clean-ups above run
        ' without visible progress.
        lblStatus.Text = My.Resources.Resources.Controllo_l_involucro
        lblStatus.Visible = True
        '
        ProgressBar.Maximum = 3
        ProgressBar.Value = 0
        ProgressBar.Visible = True
        ' DoEvents lets the form repaint the label and bar before the long database work blocks
        ' the thread.
        Application.DoEvents()
        '
        'Identifica e corregge le incongruenze di USO delle Finestre
        '
        Dim nodb As String
        ' If the window use file exists in the temp folder, it is applied once and then deleted,
        ' so later runs skip this block.
        nodb = System.IO.Path.Combine(ClGlobal.folderTemp, "diagnosi_finestre.txt")
        If My.Computer.FileSystem.FileExists(nodb) Then
            Dim listaid As New List(Of Integer)
            Dim listausoper As New List(Of Double)
            Dim listausoparea As New List(Of Double)
            Dim listausoarea As New List(Of Double)

            Dim sr As System.IO.StreamReader
            Dim strinfo As String
            Dim info() As String

            ' Each line is split on "|". Field 0 is the window id, field 1 goes to listausoarea,
            ' field 2 to listausoparea and field 3 to listausoper. For example "12|3.5|40|1" gives
            ' id 12, area 3.5, percentage 40 and use 1, converted implicitly from text.
            sr = My.Computer.FileSystem.OpenTextFileReader(nodb)
            Do While True
                strinfo = sr.ReadLine
                If strinfo Is Nothing Then Exit Do
                info = strinfo.Split("|")
                listaid.Add(info(0))
                listausoper.Add(info(3))
                listausoparea.Add(info(2))
                listausoarea.Add(info(1))
            Loop
            sr.Close()
            ' The four lists stay index-aligned, so entry n of each belongs to the window with id
            ' listaid(n).
            clCollezioneFinestre.AggiornaUSO(dbstring, listaid, listausoper, listausoparea, listausoarea)
            ' Deleting the file after AggiornaUSO stops the same corrections from being applied
            ' again on the next run.
            My.Computer.FileSystem.DeleteFile(nodb)
        End If
        ' Window normalisation runs whether or not the use file existed.
        clCollezioneFinestre.Normalizza(dbstring, 0)
        '
        'apertura del database
        '
        Dim cnDB As SqlCeConnection = Nothing
        ' cnDB is passed as Nothing and is expected to be filled by ApriConnessione; this one
        ' connection and its command serve every query until it is closed after the locale GUID
        ' repair.
        clHelperDBSqlCE.ApriConnessione(cnDB, dbstring, True)
        '
        'CREO COMANDO
        '
        Dim dbcommand As SqlCeCommand = cnDB.CreateCommand()
        '
        'Ricopia Nomi perchè in alcuni casi possono avere caratteri di escape per il db
        '
        Dim tabella As String = String.Empty
        ' For one table at a time this dictionary maps a row id to its corrected name, and it is
        ' rebuilt for each table.
        Dim dictnomi As New Dictionary(Of Integer, String)
        Dim critere_colid As String
        Dim critere_colnome As String
        ' Eight passes, one per table. Each pass picks the table, its id column and its name
        ' column, then rewrites only the names that contain control characters.
        For k = 0 To 7
            ' The defaults are reset at the start of every pass because only some cases override
            ' them; for example Finestre uses descriziones and Locali uses Locale.
            critere_colnome = "descrizione"
            critere_colid = "id"
            Select Case k
                Case 0
                    tabella = "ZoneRiscaldate"
                    critere_colid = "idzona"
                Case 1
                    tabella = "ZoneNonRiscaldate"
                    critere_colid = "idzonan"
                Case 2
                    tabella = "Struttura"
                    critere_colid = "idstruttura"
                Case 3
                    tabella = "Finestre"
                    critere_colid = "IDFinestra"
                    critere_colnome = "descriziones"
                Case 4
                    tabella = "Locali"
                    critere_colid = "IDLocale"
                    critere_colnome = "Locale"
                Case 5
                    tabella = "Pavimenti"
                    critere_colid = "IDPavimento"
                Case 6
                    tabella = "PontiTermici"

                Case 7
                    tabella = "Precalcolate"
            End Select
            '
            'composizione query di selezione
            '
            dbcommand.CommandText = String.Format("SELECT {0} AS id,{1} AS nome FROM {2}", critere_colid, critere_colnome, tabella)
            ' The SELECT aliases the columns to id and nome, so the same reading code works for
            ' all eight tables.
            Dim readerNomi As SqlCeDataReader = dbcommand.ExecuteReader()
            If Not readerNomi Is Nothing Then
                ' A new dictionary per table keeps the corrections of one table from being written
                ' into the next table.
                dictnomi = New Dictionary(Of Integer, String)
                While readerNomi.Read
                    Dim nome As String = readerNomi("nome")
                    ' Names without control characters are left untouched; the stored replacement
                    ' is whatever controlloStringaDaRegistrare returns for the name.
                    If ClGlobal.ContieneCaratteriDiControllo(nome) Then
                        dictnomi.Add(readerNomi("id"), controlloStringaDaRegistrare(nome, False))
                    End If
                End While
                ' The reader is closed before the updates because they reuse the same command
                ' object; with no corrections, the close further down handles it.
                If dictnomi.Count > 0 Then
                    readerNomi.Close()
                    For Each cp As KeyValuePair(Of Integer, String) In dictnomi
                        ' Each corrected name is written back with one UPDATE per row, matched by
                        ' the table's own id column.
                        dbcommand.CommandText = String.Format("UPDATE {0} SET {1}='{2}' WHERE {3}={4}", tabella, critere_colnome, cp.Value, critere_colid, cp.Key.ToString)
                        dbcommand.ExecuteNonQuery()
                    Next
                End If
            End If
            ' This close covers the passes where no corrections were found and the reader is still
            ' open.
            If Not readerNomi Is Nothing AndAlso Not readerNomi.IsClosed Then
                readerNomi.Close()
            End If

        Next
        '
        'Recupera l'ultimo codice personalizzato
        '
        'QUERY DI RECUPERO ULTIMO CODICE
        '
        dbcommand.CommandText = "SELECT count(idstruttura) FROM Struttura WHERE idstruttura=0"
        ' ultao first holds how many structures still have id 0.
        Dim ultao As Integer
        ' ExecuteScalar returns the count, which is converted implicitly to Integer.
        ultao = dbcommand.ExecuteScalar
        '
        If ultao > 0 Then
            ' Ordered by id descending, ExecuteScalar returns the first row's id, which is the
            ' highest id in Struttura.
            dbcommand.CommandText = "SELECT (idstruttura) FROM Struttura ORDER BY idStruttura DESC"
            ultao = dbcommand.ExecuteScalar
            ' For example, ids 0, 5 and 12 give a highest id of 12, so the rows with id 0 are
            ' moved to 13.
            ultao += 1
            '
            'SALVO CODICE
            '
            dbcommand.CommandText = "UPDATE Struttura SET idstruttura=" + ultao.ToString + " WHERE idstruttura=0"
            dbcommand.ExecuteNonQuery()
            ' Struttura_Def is renumbered the same way so its rows keep pointing to the renumbered
            ' structure.
            dbcommand.CommandText = "UPDATE Struttura_Def SET idstruttura=" + ultao.ToString + " WHERE idstruttura=0"
            dbcommand.ExecuteNonQuery()
            '
        End If
        ' Structures without a DoveDisperdo value get 'Esterno'.
        dbcommand.CommandText = "UPDATE Struttura SET DoveDisperdo='Esterno' WHERE DoveDisperdo IS NULL"
        dbcommand.ExecuteNonQuery()
        ' Rows whose hre is NULL get all four coefficients at once, so a row that has hre set
        ' keeps its other three values even if they are NULL.
        dbcommand.CommandText = "UPDATE Struttura SET hre=8,hce=15,hri=5,hci=3 WHERE hre IS NULL"
        dbcommand.ExecuteNonQuery()
        ' The same default is applied to precalculated structures.
        dbcommand.CommandText = "UPDATE Precalcolate SET hre=8,hce=15,hri=5,hci=3 WHERE hre IS NULL"
        dbcommand.ExecuteNonQuery()
        ' The same default is applied to windows.
        dbcommand.CommandText = "UPDATE Finestre SET hre=8,hce=15,hri=5,hci=3 WHERE hre IS NULL"
        dbcommand.ExecuteNonQuery()
        '
        'Non effettua più il calcolo di acustica
        dbcommand.CommandText = "DELETE FROM Acustica WHERE ID IN ( SELECT a.id FROM Acustica AS a JOIN Struttura AS s ON a.IdStruttura = s.IdStruttura WHERE s.CalcolaAcustica = 'FALSE')"
        ' Acoustics rows are removed when their structure has CalcolaAcustica stored as 'FALSE'.
        dbcommand.ExecuteNonQuery()
        '
        Dim uso_perc_area_tot As Double
        ' This sums PercApribile over the window-type structures in the project properties, which
        ' are stored 1-based like the zones.
        For k = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            If ClGlobal.prog.IstanzaProprieta.gb_Strutture(k).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Finestra Then
                uso_perc_area_tot += ClGlobal.prog.IstanzaProprieta.gb_Strutture(k).PercApribile
            End If
        Next
        'se ho un problema e cioè non ho finestre aperte aggiorno i dati di finestra
        'questo problema su la percentuale di apribile su tutte le finestre è 0
        If uso_perc_area_tot = 0 Then
            ' The window use fix only runs when the sum is exactly 0. Then NULL or 0 values of
            ' uso_perc_area become 100, while rows that already have a non-zero value keep it.
            dbcommand.CommandText = "UPDATE Finestre SET uso_perc_area=100 WHERE uso_perc_area IS NULL"
            dbcommand.ExecuteNonQuery()
            dbcommand.CommandText = "UPDATE Finestre SET uso_perc_area=100 WHERE uso_perc_area=0"
            dbcommand.ExecuteNonQuery()
        End If
        '
        'sistemo orientamenti ovest e west
        '
        clCollezioneDispersioni_11300.SistemaOvestWest(cnDB)
        '
        ProgressBar.Value += 1
        ' First third of the bar.
        Application.DoEvents()
        '
        'sistemo trasmittanze in relazione
        '
        aggiornaTrasmittanzeRelazione()
        '
        ClGlobal.prog.IstanzaProprieta.CreaDizionari(Nothing)
        'aggiorno il GUIDUI di zona con GUIUE
        clCollezioneDispersioni_11300.SistemaGUIDUIEI(cnDB, ClGlobal.prog.IstanzaProprieta.DizionarioZoneUI)
        '
        ProgressBar.Value += 1
        ' The transmittances have been refreshed and the zone dictionaries rebuilt, which
        ' SistemaGUIDUIEI needed through DizionarioZoneUI.
        Application.DoEvents()
        '
        Dim collzr As New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)

        ' The full heated-zone collection is loaded so it can be compared with the distinct GUIDs
        ' in the table.
        collzr.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", False, False, False)
        '
        Dim guids As New List(Of String)
        ' nzr counts distinct GUID values, where NULL counts as one value but is not added to the
        ' guids list.
        dbcommand.CommandText = "SELECT DISTINCT GUID FROM ZoneRiscaldate"
        Dim dbReader As SqlCeDataReader = dbcommand.ExecuteReader()
        Dim nzr As Integer = 0
        If Not dbReader Is Nothing Then '
            Do While dbReader.Read
                nzr += 1
                If Not IsDBNull(dbReader.Item("GUID")) Then
                    guids.Add(dbReader.Item("GUID"))
                End If
            Loop
            If Not dbReader.IsClosed Then
                dbReader.Close()
            End If
        End If
        '
        If collzr.Count > nzr Then
            ' If the collection has more zones than distinct GUIDs, at least two zones share a
            ' GUID, so for each GUID every zone after the first gets a new one.
            For Each g As String In guids
                ' The flag starts True so the first zone carrying the GUID keeps it; it turns
                ' False after that first match.
                Dim IgnoraZonaR As Boolean = True
                For Each zr As clZonaRiscaldata_11300 In collzr
                    If zr.GUID = g Then
                        ' For example, zones 1, 2 and 3 with GUIDs A, A and B give 2 distinct
                        ' values for 3 zones; zone 1 keeps A and zone 2 receives a new GUID.
                        If IgnoraZonaR = False Then
                            '
                            'ho due zone che condividono lo stesso GUID devo crearne una nuova
                            'persa'ltro non dovrebbe essere possibile dato che il problema dovrebbe essere segnalato e risolto
                            '
                            Dim dbstringa As String
                            ' The zone is matched by its IDZona, and the GUID comes from
                            ' Guid.NewGuid.
                            dbstringa = String.Format("UPDATE ZoneRiscaldate SET ZoneRiscaldate.GUID='{0}' WHERE IDZona={1}", System.Guid.NewGuid.ToString, zr.Id)
                            dbcommand.CommandText = dbstringa
                            dbcommand.ExecuteNonQuery()
                        End If
                        ' From here on, every later zone with the same GUID is renamed.
                        IgnoraZonaR = False
                    End If
                Next
            Next
        End If
        '
        Dim collzn As New clCollezione_ZoneConfinanti(ClGlobal.prog, ClGlobal.folderTemp)
        ' The same duplicate check is repeated for zones that are not heated, using the
        ' ZoneNonRiscaldate table and its IDZonaN id.
        collzn.RetrieveFromDB(Nothing, False, True, False)
        '
        guids = New List(Of String)
        ' The count and the GUID list are reset, so the results of the heated-zone pass do not
        ' carry over.
        dbcommand.CommandText = "SELECT DISTINCT GUID FROM ZoneNonRiscaldate"
        dbReader = dbcommand.ExecuteReader()
        nzr = 0
        If Not dbReader Is Nothing Then '
            Do While dbReader.Read
                nzr = nzr + 1
                If Not IsDBNull(dbReader.Item("GUID")) Then
                    guids.Add(dbReader.Item("GUID"))
                End If
            Loop
            If Not dbReader.IsClosed Then
                dbReader.Close()
            End If
        End If
        '
        If collzn.Count > nzr Then
            ' The logic matches the heated-zone pass: the first zone keeps the GUID and every
            ' later duplicate gets a new one.
            For Each g As String In guids
                Dim IgnoraZonaN As Boolean = True
                For Each zn As clZonaConfinante In collzn
                    If zn.GUID = g Then
                        If IgnoraZonaN = False Then
                            '
                            'ho due zone che condividono lo stesso GUID devo crearne una nuova
                            'persa'ltro non dovrebbe essere possibile dato che il problema dovrebbe essere segnalato e risolto
                            '
                            Dim dbstringa As String
                            ' The zone is matched by IDZonaN.
                            dbstringa = String.Format("UPDATE ZoneNonRiscaldate SET ZoneNonRiscaldate.GUID='{0}' WHERE IDZonaN={1}", System.Guid.NewGuid.ToString, zn.Id)
                            dbcommand.CommandText = dbstringa
                            dbcommand.ExecuteNonQuery()
                        End If
                        IgnoraZonaN = False
                    End If
                Next
            Next
        End If
        '
        'aggiunto su 2022-
        'se locale è senza GUID lo genera adesso
        '
        dbcommand.CommandText = "SELECT IDLocale FROM Locali WHERE GUID=''"
        ' The UPDATE statements are only collected while the reader is open and run after it is
        ' closed, because they use the same command.
        Dim listaGuidLocali As New List(Of String)
        ' Only rooms whose GUID equals the empty string are selected; rows with a NULL GUID do not
        ' match this condition.
        dbReader = dbcommand.ExecuteReader()
        If Not dbReader Is Nothing Then '
            Do While dbReader.Read
                If Not IsDBNull(dbReader.Item("IDLocale")) Then
                    Dim dbstringa As String
                    ' Each room gets its own new GUID, matched by IDLocale.
                    dbstringa = String.Format("UPDATE Locali SET Locali.GUID='{0}' WHERE IDLocale={1}", System.Guid.NewGuid.ToString, dbReader.Item("IDLocale"))
                    listaGuidLocali.Add(dbstringa)
                End If
            Loop
            If Not dbReader.IsClosed Then
                dbReader.Close()
            End If
            ' Runs the collected statements one by one; with no rooms selected, the list is empty
            ' and nothing runs.
            For Each query As String In listaGuidLocali
                dbcommand.CommandText = query
                dbcommand.ExecuteNonQuery()
            Next
        End If
        '
        cnDB.Close()
        '
        'creo il dbm se non esiste
        '
        If Cache.AbilitatoMotoreDinamico(True) Then
            ' This block only runs when the dynamic engine is enabled; the schedules are saved to
            ' scheduling.xml in the temp folder.
            Dim sched As clSchedulings = ClGlobal.getScheduling()
            ' nodb is reused here, now holding the schedule file path instead of the window use
            ' file.
            nodb = System.IO.Path.Combine(ClGlobal.folderTemp, "scheduling.xml")
            '
            Dim salval As Boolean = False
            '
            'creo le zone mancanti
            '
            For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                With ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
                    ' A zone gets a default yearly schedule only when FindZona returns no entries
                    ' for its GUIDZona.
                    If sched.FindZona(.GUIDZona).Count = 0 Then
                        ' The arguments are passed as they stand; the same fixed values are used
                        ' for every zone that is missing a schedule.
                        sched.CreaAnnuale(2010, .GUIDZona, "", 1, 20, 26, "")
                        salval = True
                    End If
                End With
            Next
            ' The file is also rewritten when the collection holds more than 100 entries, even if
            ' no zone was added.
            If sched.Count > 100 Then
                salval = True
            End If
            '
            If salval = True Then
                ' Without a new zone and with 100 entries or fewer, the file on disk is left as it
                ' is.
                sched.Save(nodb)
            End If
        End If
        '
        ProgressBar.Value += 1
        ' Third and last increment, after which the bar is hidden while the label stays visible.
        ProgressBar.Visible = False
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Recomputes and stores the transmittance of every opaque structure and every window, then
    ''' passes the rebuilt objects to SistemaTrasmittanzeDispersioni so the losses can use the new
    ''' values. Results are collected while a reader is open and written after, and the connection
    ''' is closed at the end.
    ''' </summary>
    Private Shared Sub aggiornaTrasmittanzeRelazione()
        '
        Dim cnDB As SqlCeConnection = ApriConnessioneDB(True)
        ' The connection comes from ApriConnessioneDB and is used by both readers and passed to
        ' the final call.
        Dim dbcommand As SqlCeCommand = cnDB.CreateCommand()
        '
        'verifico che le lamba in edificio esistano
        '
        dbcommand.CommandText = "UPDATE Materiali SET lambdam = lambda WHERE lambdam=0 AND lambda>0"
        ' Materials whose lambdam is 0 take their lambda when lambda is positive, so the
        ' calculations below find a usable value.
        dbcommand.ExecuteNonQuery()

        Dim listaops As New List(Of Opaca)
        Dim utrovata As Double
        Dim opreader As SqlCeDataReader
        dbcommand.CommandText = "SELECT * FROM Struttura"
        ' SELECT * is used because RecuperaDatiOpaca reads the structure's fields from the current
        ' row.
        opreader = dbcommand.ExecuteReader()
        Dim listquery As New List(Of String)
        ' A freshly executed reader is open, so this block runs whenever ExecuteReader succeeded.
        If Not opreader.IsClosed Then
            '
            Dim sopaca As Opaca
            '
            Do While opreader.Read = True

                ' A new Opaca is created for every row, so each object in listaops belongs to
                ' exactly one structure.
                sopaca = New Opaca()
                ' RecuperaDatiOpaca receives the open connection as well as the reader row.
                sopaca.RecuperaDatiOpaca(cnDB, opreader, False)

                ' Structures flagged Vetro673 take their value from the glazing Ug calculation;
                ' all others use CalcolaU and the U that it sets.
                If sopaca.Vetro673 = True Then
                    sopaca.Calcola_Vetro_Ug()
                    utrovata = sopaca.VETRO_calcoloUg.VETRO.Ug
                Else
                    sopaca.CalcolaU()
                    utrovata = sopaca.U
                End If
                listaops.Add(sopaca)
                ' NaN and infinite results are stored as 0, so every UPDATE receives a finite
                ' number.
                If Double.IsNaN(utrovata) Then utrovata = 0

                If Double.IsInfinity(utrovata) Then utrovata = 0

                ' Str always writes a period as the decimal separator and puts a leading space
                ' before non-negative numbers, so the number reads correctly in SQL whatever the
                ' regional settings.
                listquery.Add("UPDATE Struttura SET k=" + Str(utrovata) + " WHERE idstruttura=" + sopaca.Id.ToString)

            Loop
            '
            For Each query As String In listquery
                ' The queued updates run after the loop has read every row.
                dbcommand.CommandText = query
                dbcommand.ExecuteNonQuery()
            Next

        End If
        opreader.Close()


        ' listafin keeps every rebuilt window for the final call, in reader order.
        Dim listafin As New List(Of Finestra)
        Dim finestra As Finestra
        ' listquery is cleared before the window pass so the structure statements are not run a
        ' second time.
        dbcommand.CommandText = "SELECT * FROM Finestre"
        opreader = dbcommand.ExecuteReader()
        If Not opreader.IsClosed Then
            '
            listquery.Clear()
            Do While opreader.Read = True
                'composizione della query per aggiornare solo la trasmittanza delle finestre
                finestra = New Finestra()
                ' Each window is rebuilt from its row, then Calcola_UprimoW and
                ' Calcola_Trasmittanza_Uw_corretta run in that order before U is read.
                finestra.RecuperaDatiFinestra(cnDB, opreader)
                '
                finestra.Calcola_UprimoW()
                '
                finestra.Calcola_Trasmittanza_Uw_corretta()
                ' The same U value is written to both TTot and UWcorr_11300, and the window is
                ' matched by the idfinestra value of the current row.
                listafin.Add(finestra)
                '
                listquery.Add("UPDATE Finestre SET TTot=" + Str(finestra.U) + ",UWcorr_11300=" + Str(finestra.U) + " WHERE idfinestra=" + opreader.Item("idfinestra").ToString())
            Loop
            '
            For Each query As String In listquery
                ' The window updates run once the window reader has been read to the end.
                dbcommand.CommandText = query
                dbcommand.ExecuteNonQuery()
            Next

        End If
        ' Both readers are closed before the connection is used by the final call and then closed.
        opreader.Close()
        '
        clCollezioneDispersioni_11300.SistemaTrasmittanzeDispersioni(cnDB, listaops, listafin)
        '
        clHelperDBSqlCE.ChiudiDB(cnDB)
    End Sub
    ''' <summary>
    ''' Repairs the plant model in ordered phases. Rooms and zone totals come first, then the
    ''' ventilation GUIDs, storage tanks, solar systems, heat pumps, generators, accumulo links and
    ''' the per-zone branches (skipped when fast is True). Scenario-linked plants, plant sharing
    ''' settings, air handling units and the solar archives are handled last. Several phases read
    ''' what earlier phases left in ClGlobal.edificio.
    ''' </summary>
    Public Shared Sub ArmonizzaImpianti(ProgressBar As ToolStripProgressBar, lblStatus As ToolStripStatusLabel, fast As Boolean)
        '
        On Error Resume Next
        '
        lblStatus.Text = My.Resources.Resources.Controllo_degli_impianti
        lblStatus.Visible = True
        '
        ProgressBar.Maximum = 9
        ' Eight increments follow in this routine.
        ProgressBar.Value = 0
        ProgressBar.Visible = True
        Application.DoEvents()
        '
        'solo nel caso delle locali
        'corregge il volume netto e la superficie utile elaborando fisicamente la geometria
        'e lo scrive sulla relativa zona
        '
        Dim cndb As SqlCeConnection = ApriConnessioneDB(True)
        ' One command object serves every query in the room and zone phase.
        Dim cncommand As SqlCeCommand = cndb.CreateCommand
        '
        Dim reader As SqlCeDataReader
        '
        cncommand.CommandText = "UPDATE ZoneRiscaldate SET TIntEstivo=26 WHERE TIntEstivo<=0"
        ' Zones with a summer internal temperature of 0 or less get 26.
        cncommand.ExecuteNonQuery()

        ' NULL Sutile becomes 0 so that the sums below can add every room.
        cncommand.CommandText = "UPDATE Locali SET Sutile=0 WHERE Sutile IS NULL"
        cncommand.ExecuteNonQuery()
        '
        cncommand.CommandText = "Select DISTINCT IDZONA From ZoneRiscaldate"
        ' zr maps each existing heated zone id to itself and is used as a set of existing zones.
        reader = cncommand.ExecuteReader()
        ' zlocali ends up holding the ids of rooms whose ventilation XML is checked for shared
        ' GUIDs; it is also passed to Depura.
        Dim zr As New Dictionary(Of Integer, Integer)
        Dim zlocali As New Dictionary(Of Integer, Integer)
        ' zrOrfane collects room ids (not zone ids) whose zone is missing.
        Dim zrOrfane As New List(Of Integer)
        ' suzona and volzona sum Sutile and volume per zone id over the rooms that are kept.
        Dim suzona As New Dictionary(Of Integer, Double)
        Dim volzona As New Dictionary(Of Integer, Double)
        '
        If reader.IsClosed = False Then
            '
            While reader.Read = True
                'memorizzo le zone riscaldate presenti in edificio
                zr.Add(reader("idzona"), reader("idzona"))
            End While
            ' Closed before the next query, which reuses the same command.
            reader.Close()
            '
            Dim idmax_locale As Integer
            ' lvent lists every room id that is in the database, and idmax_locale holds the
            ' highest one; both drive the removal of ventilation XML files below.
            Dim lvent As New List(Of Integer)
            cncommand.CommandText = "SELECT * FROM Locali"
            reader = cncommand.ExecuteReader()
            Dim idzona As Integer
            If reader.IsClosed = False Then
                Dim ZonaOrfana As Boolean
                ' One pass over all rooms finds orphans, updates the highest id and sums the zone
                ' totals.
                While reader.Read = True
                    idzona = 0
                    ' idzona is reset to 0 first and then read from the row.
                    idzona = reader("idzona")
                    'aggiornno il massimo id della locale in funzione
                    idmax_locale = Math.Max(idmax_locale, reader("idlocale"))
                    '
                    lvent.Add(reader("idlocale"))


                    ' ZonaOrfana is reset for every room, so one orphan does not exclude the rooms
                    ' after it.
                    ZonaOrfana = False
                    '
                    'se la zona non esiste più segno che è ripetuta 
                    'e riconduco tutte le locali di quella zona a quella giusta
                    'correggo anche la locale alterata intervenendo sul database
                    'il controllo deve essere fatto solo se la locale è da calcolo invernale
                    'il controllo sulle zone sarà pulito su zone e dati non utilizzati
                    '
                    If reader("GUIDGRAFICA") <> "-1" Then
                        ' The orphan check only applies when GUIDGRAFICA is not "-1"; rooms with
                        ' "-1" are never treated as orphans and are always added to the zone
                        ' totals.
                        If Not zr.ContainsKey(idzona) Then
                            ' A room is an orphan when its zone id is not among the heated zones
                            ' just read.
                            ZonaOrfana = True
                            ' The room id is queued for deletion from the database and from the
                            ' XML files.
                            zrOrfane.Add(reader("idlocale"))


                        Else
                            'aggiungo la locale perchè non ho problemi con la zona
                            zlocali.Add(reader("idlocale"), reader("idlocale"))
                        End If
                    End If
                    ' Rooms that are not orphans add their area and volume to their zone's totals.
                    If ZonaOrfana = False Then

                        ' The first room of a zone creates the entry, and later rooms add to it;
                        ' for example rooms with 20 and 15 give the zone a total of 35.
                        If Not suzona.ContainsKey(idzona) Then
                            suzona.Add(idzona, reader("Sutile"))
                        Else
                            suzona(idzona) = suzona(idzona) + reader("Sutile")
                        End If
                        '
                        If Not volzona.ContainsKey(idzona) Then
                            ' Volume is added the same way, so both dictionaries have the same
                            ' keys.
                            volzona.Add(idzona, reader("volume"))
                        Else
                            volzona(idzona) = volzona(idzona) + reader("volume")
                        End If
                    End If

                End While
                '
                'elimino gli xml di ventilazione che non sono più nel DB partendo da 1 all'ultima locale
                'e controllandoli con il database corrente
                For i = 1 To idmax_locale
                    ' Ids from 1 up to the highest room id that are missing from the database lose
                    ' their ventilation XML; for example rooms 1, 2 and 5 cause the files of rooms
                    ' 3 and 4 to be removed.
                    If Not lvent.Contains(i) Then
                        clLocale_11300.Elimina_XMLVentilazione(ClGlobal.folderTemp, i)
                    End If
                Next
            End If

            ' Closed before the deletions, which use the same command.
            reader.Close()
            ' Each orphan room is deleted from the Locali table, and its ventilation XML is
            ' removed as well.
            If zrOrfane.Count > 0 Then
                For k = 0 To zrOrfane.Count - 1
                    cncommand.CommandText = String.Format("DELETE FROM Locali WHERE idLocale={0}", zrOrfane(k).ToString)
                    cncommand.ExecuteNonQuery()
                    clLocale_11300.Elimina_XMLVentilazione(ClGlobal.folderTemp, zrOrfane(k))
                Next
            End If


            ' Every zone that has rooms gets the area and volume totals written back.
            For Each su As KeyValuePair(Of Integer, Double) In suzona
                ' The values are trimmed because Str puts a space before positive numbers. The
                ' WHERE clause with boolGeometriaGrafica=0 leaves zones with graphic geometry
                ' unchanged.
                cncommand.CommandText = String.Format("UPDATE ZoneRiscaldate Set SupUtile={0}, VolumeNetto = {1} WHERE IdZona={2} And boolGeometriaGrafica=0", Str(su.Value).Trim, Str(volzona(su.Key)).Trim, su.Key.ToString())
                cncommand.ExecuteNonQuery()
            Next
            '
            'adesso devo eliminare le portate di ventilazione condivise
            'qundi elenco le zone senza problemi e faccio la lista delle locali associate
            'cerco le locali le ordino e aggiorno il dizionario
            '
            cncommand.CommandText = "SELECT * FROM Locali"
            ' The room table is read again after the orphans were deleted, so zlocali now also
            ' holds the rooms that were skipped by the "-1" check.
            reader = cncommand.ExecuteReader()

            If Not reader.IsClosed Then
                While reader.Read = True
                    idzona = 0
                    idzona = reader("idzona")
                    ' Rooms already added during the first pass are not added twice.
                    If Not zlocali.ContainsKey(reader("idlocale")) Then
                        zlocali.Add(reader("idlocale"), reader("idlocale"))
                    End If
                End While
            End If
        End If

        ' zrOrfane is cleared once its deletions are done.
        zrOrfane.Clear()
        ' First increment.
        ProgressBar.Increment(1)
        Application.DoEvents()
        '
        'solo nel caso delle pprtate di ventilazione verifica se esistono GUID condivisi
        'nel qual caso li duplica
        'il problema la generava l'importatore termocad 2023(ereditato)
        '
        Dim df As New Dictionary(Of clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione, List(Of String))
        ' df keeps a separate set of already seen direct airflow GUIDs for each of the three
        ' services, so the same GUID in two different services is not treated as a duplicate.
        df.Add(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, New List(Of String))
        df.Add(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione, New List(Of String))
        df.Add(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento, New List(Of String))
        ' Each room's service collection is loaded from its XML and saved again only when at least
        ' one GUID changed.
        Dim collzonavent As clLocale_Ventilazione_Collezione_Servizio
        ' haduplicati is reset for every room.
        Dim haduplicati As Boolean
        '
        For Each locale In zlocali.Values
            '
            collzonavent = New clLocale_Ventilazione_Collezione_Servizio(False)
            ' The XML file is found from the temp folder and the room id.
            collzonavent.CaricaDaXML(ClGlobal.folderTemp, locale, "")
            ' Only services that have a direct airflow are checked; the others are left as they
            ' are.
            haduplicati = False
            For Each portataservizio In collzonavent
                '
                If portataservizio.boolHoPortataDiretta Then
                    ' When the GUID was already seen for the same service in this pass, the
                    ' current one gets a new GUID; for example two rooms with the same heating
                    ' airflow GUID leave the first unchanged and give the second a new one.
                    If df(portataservizio.QualeServizio).Contains(portataservizio.PortataDiretta.GUID) Then
                        ' The new GUID replaces the duplicated one on the airflow object before it
                        ' is recorded.
                        portataservizio.PortataDiretta.GUID = Guid.NewGuid.ToString
                        haduplicati = True
                    End If
                    ' The GUID that is added is the one now in use, either the original or the
                    ' newly generated one.
                    df(portataservizio.QualeServizio).Add(portataservizio.PortataDiretta.GUID)
                End If
            Next
            ' Only rooms where a duplicate was found are written back to XML.
            If haduplicati Then
                collzonavent.SalvaXML(ClGlobal.folderTemp, locale, "")
            End If
        Next
        ' Second increment.
        ProgressBar.Increment(1)
        Application.DoEvents()
        '
        'CORREGGE EVENTUALI GEOMERTIE DOPPIE U RAMIFICA__REL
        'solo per il 2011
        '
        clCollezioneDispersioni_11300.Depura(cndb, zr, zlocali)
        '
        clHelperDBSqlCE.ChiudiDB(cndb)
        '
        ProgressBar.Increment(1)
        ' The database connection was closed just before this point and is opened again before the
        ' generator phase.
        Application.DoEvents()
        '
        Application.DoEvents()

        'Sezione di verifica degli accumuli ricorda che se ha più di una geometria dimensionale grafica 
        'l'accumulo può assumere la connotazione di polivalente
        '
        'verifica se è stato assegnato a sorgenti di diverso servizio un accumulo con stesso nome
        '
        Dim daccumuli As New Dictionary(Of String, String)
        ' daccumuli maps each lower-case tank name to the GUID of the first tank with that name.
        Dim nomead As String
        ' In the first pass over the tanks, a tank with no GUIDCentrale becomes NonDefinito, the
        ' first owner of each name is recorded, and cooling tanks are capped.
        For i = 0 To ClGlobal.edificio.Accumuli.Count - 1
            ' A tank without a heating plant GUID loses whatever type it had.
            If ClGlobal.edificio.Accumuli(i).GUIDCentrale = "" Then
                'correggo
                ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.NonDefinito
            End If

            ' Names are compared in lower case, so "Puffer" and "puffer" count as the same name.
            nomead = ClGlobal.edificio.Accumuli(i).Nome.ToLower
            If Not daccumuli.ContainsKey(nomead) Then
                daccumuli.Add(nomead, ClGlobal.edificio.Accumuli(i).GUID)
            End If
            '
            If ClGlobal.edificio.Accumuli(i).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                ' For cooling tanks Teta_s is capped at 26; for example a value of 30 becomes 26.
                If ClGlobal.edificio.Accumuli(i).Teta_s > 26 Then
                    ClGlobal.edificio.Accumuli(i).Teta_s = 26
                End If
            End If
        Next
        ' In the second pass every tank whose name is already owned by another GUID is renamed,
        ' while the first owner keeps its name.
        For i = 0 To ClGlobal.edificio.Accumuli.Count - 1
            nomead = ClGlobal.edificio.Accumuli(i).Nome.ToLower
            If daccumuli.ContainsKey(nomead) Then
                ' The tank that owns the name is skipped.
                If daccumuli(nomead) = ClGlobal.edificio.Accumuli(i).GUID Then Continue For
                ' The new name comes from GetNomeNuovo; the dictionary is not updated, so two
                ' later tanks with the same name are both renamed.
                ClGlobal.edificio.Accumuli(i).Nome = ClGlobal.edificio.Accumuli.GetNomeNuovo("")
            End If
        Next
        '
        'Richiamo degli impianti centrali termiche attive CalcolaGeometrieCentraleTermica}
        '
        Dim collCentraleTermica As cl_CollezioneCentraleTermica = ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
        '
        'associo l'accumulo alla centrale termica
        '
        Dim dicstaccumuli_idcentrale As New Dictionary(Of String, Integer)
        ' associchiave holds the GUIDs of tanks claimed by a solar thermal system; generator links
        ' and the Puffer clean-up skip those tanks.
        Dim messas As New Dictionary(Of String, String)
        Dim associchiave As New Dictionary(Of String, String)
        ' msgAss and ricrea record the solar systems for which a tank was created.
        Dim msgAss As StringBuilder = New StringBuilder
        Dim ricrea As Boolean
        '
        'vediamo quindi di associare i solari termici alle centrali termiche
        '
        For Each si In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
            ' A service a solar system does not provide loses its system GUID before the tank is
            ' matched.
            If si.boolServoH = False Then si.GUID_SI_H = String.Empty
            If si.boolServoW = False Then si.GUID_SI_W = String.Empty

            ' Systems without a tank are skipped.
            If Not si.boolHoAccumulo Then Continue For

            ' asstrovato becomes True when the linked tank is found; no_asstrovato becomes True
            ' once a tank has been created for this system.
            Dim asstrovato As Boolean = False
            Dim no_asstrovato As Boolean = False
            ' This loop runs at most twice. The first pass looks for the linked tank and, if none
            ' is found, creates one; the second pass then finds the new tank and exits. If the
            ' second pass still finds nothing, it exits because a tank was already created.
            Do
                'se ha già un accumulo DB assegnato lo cerco nella raccolta 
                'temporanea di accumuli cablati
                For i = 0 To ClGlobal.edificio.Accumuli.Count - 1

                    ' The linked tank is the one whose GUID equals the system's GUID_ACCUMULO and
                    ' that no other solar system has claimed yet.
                    If si.GUID_ACCUMULO = ClGlobal.edificio.Accumuli(i).GUID Then
                        ' A tank already claimed is skipped, so two solar systems never share one
                        ' tank in this pass.
                        If associchiave.ContainsKey(ClGlobal.edificio.Accumuli(i).GUID) Then Continue For
                        '
                        asstrovato = True
                        '
                        ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.SolareTermico
                        'asergmento i valori dell'impianto all'accumulo
                        If si.boolServoH And si.boolServoW Then
                            ' The tank copies the system's service and system GUIDs, H and W
                            ' together, only H or only W, and its cooling GUID is cleared.
                            ClGlobal.edificio.Accumuli(i).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            ClGlobal.edificio.Accumuli(i).GUID_SI_H = si.GUID_SI_H
                            ClGlobal.edificio.Accumuli(i).GUID_SI_W = si.GUID_SI_W
                            ClGlobal.edificio.Accumuli(i).GUID_SI_C = ""
                            If Not associchiave.ContainsKey(ClGlobal.edificio.Accumuli(i).GUID) Then
                                associchiave.Add(ClGlobal.edificio.Accumuli(i).GUID, ClGlobal.edificio.Accumuli(i).GUID)
                            End If
                        ElseIf si.boolServoH And Not si.boolServoW Then
                            ClGlobal.edificio.Accumuli(i).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            ClGlobal.edificio.Accumuli(i).GUID_SI_H = si.GUID_SI_H
                            ClGlobal.edificio.Accumuli(i).GUID_SI_W = ""
                            ClGlobal.edificio.Accumuli(i).GUID_SI_C = ""
                            If Not associchiave.ContainsKey(ClGlobal.edificio.Accumuli(i).GUID) Then
                                associchiave.Add(ClGlobal.edificio.Accumuli(i).GUID, ClGlobal.edificio.Accumuli(i).GUID)
                            End If
                        ElseIf Not si.boolServoH And si.boolServoW Then
                            ClGlobal.edificio.Accumuli(i).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            ClGlobal.edificio.Accumuli(i).GUID_SI_H = ""
                            ClGlobal.edificio.Accumuli(i).GUID_SI_W = si.GUID_SI_W
                            ClGlobal.edificio.Accumuli(i).GUID_SI_C = ""
                            If Not associchiave.ContainsKey(ClGlobal.edificio.Accumuli(i).GUID) Then
                                associchiave.Add(ClGlobal.edificio.Accumuli(i).GUID, ClGlobal.edificio.Accumuli(i).GUID)
                            End If
                        End If
                        'scorto le centrali cablate e vedo quale va per
                        'dobbiamoassociarlo a una delle centrali nuove
                        'nel caso lo associo all prima centrale
                        For J = 0 To collCentraleTermica.Count - 1
                            ' The tank is handed to the first plant that has the same service
                            ' combination and the same system GUIDs; it then becomes a Centrale
                            ' tank and the plant GUID is recorded.
                            If si.boolServoW And si.boolServoH Then
                                If collCentraleTermica(J).Serve_H And collCentraleTermica(J).Serve_W Then
                                    If collCentraleTermica(J).GUID_SI_H = si.GUID_SI_H And collCentraleTermica(J).GUID_SI_W = si.GUID_SI_W Then
                                        ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.Centrale
                                        ClGlobal.edificio.Accumuli(i).GUIDCentrale = collCentraleTermica(J).GUID
                                        ' The dictionary uses Add, so a plant that is already
                                        ' present would not be added a second time.
                                        dicstaccumuli_idcentrale.Add(collCentraleTermica(J).GUID, J)
                                        Exit For
                                    End If
                                End If
                            End If
                            '
                            If si.boolServoH And Not si.boolServoW Then
                                If collCentraleTermica(J).Serve_H And Not collCentraleTermica(J).Serve_W Then
                                    If collCentraleTermica(J).GUID_SI_H = si.GUID_SI_H Then
                                        ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.Centrale
                                        ClGlobal.edificio.Accumuli(i).GUIDCentrale = collCentraleTermica(J).GUID
                                        dicstaccumuli_idcentrale.Add(collCentraleTermica(J).GUID, J)
                                        Exit For
                                    End If
                                End If
                            End If
                            '
                            If si.boolServoW And Not si.boolServoH Then
                                If Not collCentraleTermica(J).Serve_H And collCentraleTermica(J).Serve_W Then
                                    If collCentraleTermica(J).GUID_SI_W = si.GUID_SI_W Then
                                        ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.Centrale
                                        ClGlobal.edificio.Accumuli(i).GUIDCentrale = collCentraleTermica(J).GUID
                                        dicstaccumuli_idcentrale.Add(collCentraleTermica(J).GUID, J)
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        '
                        'CHIUDO
                        Exit For
                    End If
                Next
                ' The tank is linked but missing from the building, so a new one is built from the
                ' system's services and added to the building.
                If asstrovato = False And no_asstrovato = False Then
                    'caso in cui l'accumulo è cablato ma non esiste tra gli accumuli attivi
                    'crea un accumulo corrispondente a quel solare termico

                    Dim asso As New cl_Accumulo
                    '
                    If si.boolServoH And si.boolServoW Then
                        ' Both services give HW, heating alone gives H, and any other case gives
                        ' W.
                        asso.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        asso.GUID_SI_H = si.GUID_SI_H
                        asso.GUID_SI_W = si.GUID_SI_W
                        '
                    ElseIf si.boolServoH And Not si.boolServoW Then
                        asso.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        asso.GUID_SI_H = si.GUID_SI_H
                    Else
                        asso.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        asso.GUID_SI_W = si.GUID_SI_W
                    End If
                    ' The default name uses the current tank count; for example with 3 tanks the
                    ' new one is called "Accumulo 3".
                    asso.Nome = String.Format("Accumulo {0}", ClGlobal.edificio.Accumuli.Count.ToString())
                    ' The new tank gets fixed default values for these properties.
                    asso.Kboll = 0.8
                    asso.boolUtilizzatoDaSistemaSolareTermico_2013 = True
                    asso.VolumeAccumulo = 500
                    asso.TStoccaggio = 45

                    ' The type is set to Centrale here, but the second pass of the loop sets it
                    ' again through the matching code above.
                    asso.Tipo = cl_Accumulo.E_TIPO.Centrale
                    ' The system is pointed to the new tank's GUID, so the second pass of the loop
                    ' finds it.
                    si.GUID_ACCUMULO = asso.GUID
                    ClGlobal.edificio.Accumuli.Add(asso)
                    ricrea = True
                    msgAss.AppendLine(" - " + si.Nome)
                    ' This flag stops a second tank from being created for the same system.
                    no_asstrovato = True
                Else
                    ' Reached when the tank was found, or when one was already created in an
                    ' earlier pass.
                    Exit Do
                End If
            Loop

        Next
        ' Third increment.
        ProgressBar.Increment(1)
        Application.DoEvents()

        ' The connection is opened again on the project database for the generator phase.
        clHelperDBSqlCE.ApriConnessione(cndb, ClGlobal.File_DB, True)
        '
        Dim pdcall As New clCollezioneGeneratore_DB(ClGlobal.folderTemp, "")
        ' pdcall holds every database generator with an empty plant filter, and is used only to
        ' check reversible heat pump links.
        pdcall.RetrieveFromDB_2013(ClGlobal.prog, Nothing)
        '
        'metodo di calcolo della relazione tecnica dalla pompa di calore reversibile in relazione
        '
        Dim ghostreversibili As New Dictionary(Of String, Integer)
        Dim guident_puliziareversibili As New List(Of String)
        'cerco le pompe di calore reversibili in relazione
        '
        For Each pdch As clGeneratore_DB In pdcall
            ' Only generators with a partner GUID are counted.
            If pdch.GUIDPDCReversibile <> "" Then
                If ghostreversibili.ContainsKey(pdch.GUIDPDCReversibile) Then
                    ghostreversibili(pdch.GUIDPDCReversibile) += 1
                Else
                    ghostreversibili.Add(pdch.GUIDPDCReversibile, 1)
                End If
            End If
            '
        Next
        'se ne ho trovato qualcna verifico se è valida in caso non valida la lista
        'le pulisco tutte
        'e al pulitro sistema le cose corrette
        '
        If ghostreversibili.Count > 0 Then
            ' The generators are checked again against the counts.
            For Each pdch As clGeneratore_DB In pdcall
                '
                If pdch.GUIDPDCReversibile <> "" Then
                    ' A partner GUID named by only one generator has no counterpart, so that
                    ' generator loses its reversible flag and the change is written to the
                    ' database; for example GUID B seen once is cleared, while GUID A seen twice
                    ' is kept.
                    If ghostreversibili.ContainsKey(pdch.GUIDPDCReversibile) AndAlso ghostreversibili(pdch.GUIDPDCReversibile) = 1 Then
                        pdch.GUIDPDCReversibile = ""
                        pdch.boolReversibile = False
                        pdch.writeOnDB(cndb)
                    Else
                        ' Generators whose partner GUID occurs more than once are listed by their
                        ' XML GUID for the heat pump handling below.
                        guident_puliziareversibili.Add(pdch.GUID_XML)
                    End If
                End If
                '
            Next
        End If


        'accumuli da considerare
        Dim collaccumuliDaConsiderare As cl_CollezioneAccumulo = ClGlobal.edificio.Get_Accumuli_Attivi("STATODIFATTO")
        ' collAccumulini is rebuilt for each plant from the database generators filtered by that
        ' plant's GUID.
        Dim collAccumulini As clCollezioneGeneratore_DB

        ' collautilizzatiinaccumulo holds the indexes of tanks already bound to a generator, so no
        ' tank is bound to two generators.
        Dim collautilizzatiinaccumulo As New List(Of Integer)
        ' metodostabile records whether any generator was changed in a way that requires the
        ' project's stable-method flag to be set at the end.
        Dim metodostabile As Boolean
        ' Each active plant is handled in turn: its database generators are written back, its XML
        ' generators are loaded, and each generator is corrected and saved.
        For i = 0 To collCentraleTermica.Count - 1
            collAccumulini = New clCollezioneGeneratore_DB(ClGlobal.folderTemp, collCentraleTermica(i).GUID)
            ' The open connection is passed, so the plant's generators are read through it.
            collAccumulini.RetrieveFromDB_2013(ClGlobal.prog, cndb)
            '
            'elimina dal db non dal XML
            'i generatori in overbound lasciando quelli non presenti in xml che potrebbero essere scomputati dall'impianto
            '
            If collAccumulini.Count > 0 Then
                '
                For Each generatorino As clGeneratore_DB In collAccumulini
                    ' Every database generator of the plant is written back through the same
                    ' connection.
                    generatorino.writeOnDB(cndb)
                Next
                'ricalco 'input del progetto
                'se ne ho
                'aggiungo controllo se genaratore di relazione o fuori relazione
                '
                collCentraleTermica(i).Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, cndb)
                '
                For Each gen As clGeneratoreBase_XML In collCentraleTermica(i).generatori_XML
                    'riscrive il combustibile se non riconosciuto
                    'o ridondante sulla base degli xml
                    If gen.Combustibile <> "" Then
                        ' The original fuel name is kept to detect whether any of the four
                        ' regional suffixes was removed; for example "Metano (Piemonte)" becomes
                        ' "Metano" and the generator is saved.
                        Dim aTextOLD As String = gen.Combustibile
                        gen.Combustibile = gen.Combustibile.Replace(" (Emilia Romagna)", "")
                        gen.Combustibile = gen.Combustibile.Replace(" (Friuli)", "")
                        gen.Combustibile = gen.Combustibile.Replace(" (Liguria)", "")
                        gen.Combustibile = gen.Combustibile.Replace(" (Piemonte)", "")
                        'se il testo del gene è stato modificato salva su XML
                        If aTextOLD <> gen.Combustibile Then
                            ' Each category is saved through its concrete class, so the cast must
                            ' match the category; categories not listed here are not saved.
                            Select Case gen.categoria
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                    CType(gen, clGeneratore_Biomassa).SalvaXML(gen.GUID_XML)
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                    CType(gen, clGeneratore_Gas_CombustibileFossile).SalvaXML(gen.GUID_XML)
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                                    CType(gen, clGeneratore_EnergiaElettrica).SalvaXML(gen.GUID_XML)
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                    CType(gen, clPompaDiCalore).SalvaXML(gen.GUID_XML)
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                                    CType(gen, clTeleriscaldamento).SalvaXML(gen.GUID_XML)
                            End Select

                        End If
                    End If
                    '
                    If gen.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H OrElse gen.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                        'generatore problematico per bug
                        Select Case gen.Servizio
                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                gen.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                                gen.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        End Select
                        ' Generators whose service is H or HW are saved again through their
                        ' concrete class.
                        Select Case gen.categoria
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                CType(gen, clGeneratore_Biomassa).SalvaXML(gen.GUID_XML)
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                CType(gen, clGeneratore_Gas_CombustibileFossile).SalvaXML(gen.GUID_XML)
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                                CType(gen, clGeneratore_EnergiaElettrica).SalvaXML(gen.GUID_XML)
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                CType(gen, clPompaDiCalore).SalvaXML(gen.GUID_XML)
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                                CType(gen, clTeleriscaldamento).SalvaXML(gen.GUID_XML)
                        End Select

                    End If
                    ' A generator whose service differs from its plant is brought into line,
                    ' except when the plant is HW and the generator serves H or W.
                    If gen.Servizio <> collCentraleTermica(i).Servizio Then
                        If collCentraleTermica(i).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW AndAlso (gen.Serve_H OrElse gen.Serve_W) Then
                            ' In that case the service is only changed when the generator is the
                            ' plant's only one. Index 0 is then the same generator, so the save
                            ' below stores the new service.
                            If collCentraleTermica(i).generatori_XML.Count = 1 Then
                                collCentraleTermica(i).generatori_XML(0).Servizio = collCentraleTermica(i).Servizio
                                Select Case gen.categoria
                                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                        CType(gen, clGeneratore_Biomassa).SalvaXML(gen.GUID_XML)
                                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                        CType(gen, clGeneratore_Gas_CombustibileFossile).SalvaXML(gen.GUID_XML)
                                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                                        CType(gen, clGeneratore_EnergiaElettrica).SalvaXML(gen.GUID_XML)
                                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                        CType(gen, clPompaDiCalore).SalvaXML(gen.GUID_XML)
                                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                                        CType(gen, clTeleriscaldamento).SalvaXML(gen.GUID_XML)
                                End Select
                            End If
                        Else
                            ' In every other mismatch the generator takes the plant's service and
                            ' metodostabile is set.
                            gen.Servizio = collCentraleTermica(i).Servizio
                            metodostabile = True
                            Select Case gen.categoria
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                    CType(gen, clGeneratore_Biomassa).SalvaXML(gen.GUID_XML)
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                    CType(gen, clGeneratore_Gas_CombustibileFossile).SalvaXML(gen.GUID_XML)
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                                    CType(gen, clGeneratore_EnergiaElettrica).SalvaXML(gen.GUID_XML)
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                    CType(gen, clPompaDiCalore).SalvaXML(gen.GUID_XML)
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                                    CType(gen, clTeleriscaldamento).SalvaXML(gen.GUID_XML)
                            End Select
                        End If

                    End If
                    'puliamo il tipo di pompa di calore a monte (realizando un downgrade alla classe base pompa di calore
                    'se ho una PdC reversibile
                    If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                        'pompa da pulire
                        If guident_puliziareversibili.Contains(gen.GUID_XML) AndAlso (CType(gen, clPompaDiCalore).FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna OrElse CType(gen, clPompaDiCalore).FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna OrElse CType(gen, clPompaDiCalore).FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna) Then
                            CType(gen, clPompaDiCalore).FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna
                        End If
                        CType(gen, clPompaDiCalore).TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                        CType(gen, clPompaDiCalore).SalvaXML(gen.GUID_XML)
                    End If
                    '
                    'puliamo il tipo di pompa di calore a monte (realizando un downgrade alla classe base pompa di calore
                    'se ho una PdC reversibile
                    If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                        'pompa da pulire
                        If guident_puliziareversibili.Contains(gen.GUID_XML) AndAlso (CType(gen, clPompaDiCalore).FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna OrElse CType(gen, clPompaDiCalore).FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna OrElse CType(gen, clPompaDiCalore).FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna) Then
                            CType(gen, clPompaDiCalore).FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna
                        End If
                        CType(gen, clPompaDiCalore).TipoPompa = clPompaDiCalore.E_TipoPompa.ACQUA
                        CType(gen, clPompaDiCalore).SalvaXML(gen.GUID_XML)
                    End If
                    '
                    'se ho metodo di calcolo stabile verifico lo allineo
                    '
                    If ClGlobal.prog.MetodoDiCalcoloStabile = False Then
                        'imposto il metodo di calcolo dinamico come unitario
                        'se c'e bisogno sar anche il motore a capire se è da modificare
                        'quindi posso essere più netto
                        '
                        Select Case gen.categoria
                            ' Only biomass and fossil fuel generators take the project's
                            ' calculation method, and each one sets metodostabile.
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                CType(gen, clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione = ClGlobal.prog.MetodoDiCalcolo_2013
                                CType(gen, clGeneratore_Biomassa).SalvaXML(gen.GUID_XML)
                                metodostabile = True
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                CType(gen, clGeneratore_Gas_CombustibileFossile).MetodoCalcolo_GeneratoreDiRelazione = ClGlobal.prog.MetodoDiCalcolo_2013
                                CType(gen, clGeneratore_Gas_CombustibileFossile).SalvaXML(gen.GUID_XML)
                                metodostabile = True
                        End Select
                        '
                    End If
                    '
                    'se ho un accumulo controllo se è lineare allora azzero altrimenti 
                    'cerco e lego l'accumulo
                    '
                    If gen.boolHoAccumulo_2013 = True Then
                        'il generatore dichiara un accumulo  ma non ne ho
                        'esco con un guid pari a ''
                        If ClGlobal.edificio.Accumuli.Count = 0 Then
                            ' A generator that claims a tank while the building has none loses the
                            ' flag.
                            gen.boolHoAccumulo_2013 = False
                            gen.SalvaXML(gen.GUID_XML)
                        Else
                            ' Each tank is tried in turn until one matches the generator's tank
                            ' GUID; electric generators and generators with an empty tank GUID
                            ' lose their flag at the first tank already.
                            For l = 0 To ClGlobal.edificio.Accumuli.Count - 1
                                ' Electric generators never keep a tank: both the flag and the
                                ' GUID are cleared.
                                If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                                    gen.boolHoAccumulo_2013 = False
                                    gen.GUID_ACCUMULO_2013 = ""
                                    gen.SalvaXML(gen.GUID_XML)
                                ElseIf gen.GUID_ACCUMULO_2013 = "" Then
                                    gen.boolHoAccumulo_2013 = False
                                    gen.SalvaXML(gen.GUID_XML)
                                ElseIf gen.GUID_ACCUMULO_2013 = ClGlobal.edificio.Accumuli(l).GUID Then
                                    ' A tank claimed by a solar system stays with that system and
                                    ' is not bound here.
                                    If associchiave.ContainsKey(ClGlobal.edificio.Accumuli(l).GUID) Then Continue For
                                    ' A tank already bound to an earlier generator is not shared:
                                    ' this generator loses its flag instead, and only in logical
                                    ' mode is a message shown.
                                    If collautilizzatiinaccumulo.Contains(l) Then
                                        If Programma.isLogical() Then
                                            MsgBox("Attenzione, ho sconnesso l'accumulo: " + ClGlobal.edificio.Accumuli(l).Nome + " dal generatore " + gen.NomeGeneratore + ": l'accumulo è già collegato ad un altro generatore", MsgBoxStyle.Critical, "Messaggio solo per ISLOGICAL")
                                        End If
                                        'disassocia il generator riscaldamento dall'accumulo
                                        'segnalare che abbiamo sconnesso un generatore
                                        gen.boolHoAccumulo_2013 = False
                                        gen.SalvaXML(gen.GUID_XML)
                                    Else
                                        ' The tank index is recorded before the tank is changed,
                                        ' so any later generator pointing to it is disconnected.
                                        collautilizzatiinaccumulo.Add(l)
                                        ' A tank bound to a generator becomes a Puffer.
                                        ClGlobal.edificio.Accumuli(l).Tipo = cl_Accumulo.E_TIPO.Puffer
                                        'asergmento i valori dell'impianto al generazotre
                                        If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                                            'Correzione in presenza dell'accumulo termico per i calcolo della relazione tecnica
                                            CType(gen, clPompaDiCalore).TipoPozzoCaldo_RISC = clPompaDiCalore.e_Tipo_PozzoCaldo.Con_Accumulo
                                            CType(gen, clPompaDiCalore).SalvaXML(gen.GUID_XML)
                                        End If
                                        'Correzzione per il calcolo della relazione tecnica condensazione con accumulo
                                        If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                                            ' Biomass generators bound to a tank are marked as
                                            ' having a multi-service tank.
                                            CType(gen, clGeneratore_Biomassa).boolHoAccumuloPolivalente = True
                                            CType(gen, clGeneratore_Biomassa).SalvaXML(gen.GUID_XML)
                                        End If

                                        ' The tank takes the system GUIDs of the plant that match
                                        ' the generator's service and clears the others; for
                                        ' example an H generator gives the tank the plant's
                                        ' GUID_SI_H and empty W and C GUIDs.
                                        Select Case gen.Servizio
                                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                                                ClGlobal.edificio.Accumuli(l).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_H = collCentraleTermica(i).GUID_SI_H
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_W = collCentraleTermica(i).GUID_SI_W
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_C = ""
                                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                                ClGlobal.edificio.Accumuli(l).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_H = collCentraleTermica(i).GUID_SI_H
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_W = ""
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_C = ""
                                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                                ClGlobal.edificio.Accumuli(l).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_H = ""
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_W = collCentraleTermica(i).GUID_SI_W
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_C = ""
                                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                                                ClGlobal.edificio.Accumuli(l).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_H = ""
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_W = ""
                                                ClGlobal.edificio.Accumuli(l).GUID_SI_C = collCentraleTermica(i).GUID_SI_C
                                        End Select
                                        ' The search stops at the bound tank, so each generator is
                                        ' bound to at most one tank.
                                        Exit For
                                    End If
                                End If
                            Next
                        End If


                    End If
                Next
                'disaccoppio i Servizi del generatore di relazione
                If collCentraleTermica(i).Serve_H Then
                    ' This step only runs for plants that serve heating and only when
                    ' OttimizzaCalcoloPolivalenti is off.
                    If Not ClGlobal.prog.OttimizzaCalcoloPolivalenti Then
                        'aggiunto in fase di pulizia nel caso in cui il progettista modifichi il tipo uso
                        'e il tipo d'uso dell'impianto divenga continuo ma aeraulico non sia posibile che sia polivalente
                        '
                        Dim sistemaimpH As cl_SistemaImpiantistico_H = ClGlobal.edificio.SistemiImpiantistici_H.Find(collCentraleTermica(i).GUID_SI_H)
                        ' A missing heating system is skipped.
                        If sistemaimpH IsNot Nothing Then
                            ' Only air-based or direct heating systems are corrected; they are
                            ' first set to not multi-service.
                            If sistemaimpH.IsAeraulico OrElse sistemaimpH.IsDiretto Then
                                ' Being multi-service is then restored only when one of the
                                ' plant's generators is a biomass generator flagged as
                                ' multi-service.
                                sistemaimpH.Polivalente = False
                                '
                                'associo l'impianto al generatore di relazione
                                '
                                For Each genimpianto As clGeneratoreBase_XML In collCentraleTermica(i).generatori_XML
                                    ' Only biomass generators are inspected, and the first
                                    ' multi-service one gives its multi-service type to the
                                    ' system.
                                    If genimpianto.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                                        Dim genimpiantoBIOMASSA As clGeneratore_Biomassa = CType(genimpianto, clGeneratore_Biomassa)
                                        If genimpiantoBIOMASSA.Polivalente Then
                                            sistemaimpH.Polivalente = True
                                            sistemaimpH.TipoPolivalente = genimpiantoBIOMASSA.cmbTipoPolivalente
                                            Exit For
                                        End If
                                        genimpiantoBIOMASSA = Nothing
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If

        Next
        '
        ' adesso mi rimane da verificare che nessun accumulo caso mai

        For i = 0 To ClGlobal.edificio.Accumuli.Count - 1
            ' In the final tank pass, a current-state Puffer that no generator and no solar system
            ' claimed goes back to NonDefinito.
            If ClGlobal.edificio.Accumuli(i).Stato = "STATODIFATTO" AndAlso ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.Puffer Then
                If Not collautilizzatiinaccumulo.Contains(i) Then
                    If Not associchiave.ContainsKey(ClGlobal.edificio.Accumuli(i).GUID) Then
                        'in teoria potrebbe esistere un accumulo che punti ad un generatore assegnato a un SI che punta correttamente ad una e solo una centrale
                        'in tal caso dovrebbe essere trascurato 
                        ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.NonDefinito
                    End If
                End If
            Else
                ' Any tank that is not a current-state Puffer is checked here when it is a
                ' Centrale tank.
                If ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.Centrale Then
                    ' A Centrale tank without a plant GUID is linked to the first plant with the
                    ' same service and the same system GUID(s) for that service.
                    If ClGlobal.edificio.Accumuli(i).GUIDCentrale = "" Then
                        For J = 0 To collCentraleTermica.Count - 1
                            ' HW needs both the H and the W GUIDs to match, while H, W and C each
                            ' need only their own GUID.
                            If collCentraleTermica(J).Servizio = ClGlobal.edificio.Accumuli(i).Servizio Then
                                Select Case collCentraleTermica(J).Servizio
                                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                                        If collCentraleTermica(J).GUID_SI_H = ClGlobal.edificio.Accumuli(i).GUID_SI_H Then
                                            If collCentraleTermica(J).GUID_SI_W = ClGlobal.edificio.Accumuli(i).GUID_SI_W Then
                                                ClGlobal.edificio.Accumuli(i).GUIDCentrale = collCentraleTermica(J).GUID
                                                Exit For
                                            End If
                                        End If
                                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                        If collCentraleTermica(J).GUID_SI_H = ClGlobal.edificio.Accumuli(i).GUID_SI_H Then
                                            ClGlobal.edificio.Accumuli(i).GUIDCentrale = collCentraleTermica(J).GUID
                                            Exit For
                                        End If
                                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                        If collCentraleTermica(J).GUID_SI_W = ClGlobal.edificio.Accumuli(i).GUID_SI_W Then
                                            ClGlobal.edificio.Accumuli(i).GUIDCentrale = collCentraleTermica(J).GUID
                                            Exit For
                                        End If
                                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                                        If collCentraleTermica(J).GUID_SI_C = ClGlobal.edificio.Accumuli(i).GUID_SI_C Then
                                            ClGlobal.edificio.Accumuli(i).GUIDCentrale = collCentraleTermica(J).GUID
                                            Exit For
                                        End If
                                End Select
                            End If
                        Next
                    Else
                        ' A Centrale tank that already has a plant GUID is checked against that
                        ' plant's system GUIDs.
                        Dim incongruenzaTrovata As Boolean = False
                        ' guidcentraleorigine holds the index of the plant that serves the tank's
                        ' original system GUID, or -1 when no plant does.
                        Dim guidcentraleorigine As Integer = -1
                        For J = 0 To collCentraleTermica.Count - 1
                            If ClGlobal.edificio.Accumuli(i).GUIDCentrale = collCentraleTermica(J).GUID Then
                                If collCentraleTermica(J).Serve_H Then
                                    ' For each service of the linked plant whose GUID differs from
                                    ' the tank's, the plant serving the tank's GUID is looked up.
                                    ' When several services differ, the last match found is kept.
                                    If collCentraleTermica(J).GUID_SI_H <> ClGlobal.edificio.Accumuli(i).GUID_SI_H Then
                                        incongruenzaTrovata = True
                                        'cerco chi serve il servizio:
                                        For k = 0 To collCentraleTermica.Count - 1
                                            ' The lookup uses the tank's GUIDs before they are
                                            ' overwritten just below.
                                            If collCentraleTermica(k).GUID_SI_H = ClGlobal.edificio.Accumuli(i).GUID_SI_H Then
                                                guidcentraleorigine = k
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                If collCentraleTermica(J).Serve_W Then
                                    If collCentraleTermica(J).GUID_SI_W <> ClGlobal.edificio.Accumuli(i).GUID_SI_W Then
                                        incongruenzaTrovata = True
                                        'cerco chi serve il servizio:
                                        For k = 0 To collCentraleTermica.Count - 1
                                            If collCentraleTermica(k).GUID_SI_W = ClGlobal.edificio.Accumuli(i).GUID_SI_W Then
                                                guidcentraleorigine = k
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                If collCentraleTermica(J).Serve_C Then
                                    If collCentraleTermica(J).GUID_SI_C <> ClGlobal.edificio.Accumuli(i).GUID_SI_C Then
                                        incongruenzaTrovata = True
                                        'cerco chi serve il servizio:
                                        For k = 0 To collCentraleTermica.Count - 1
                                            If collCentraleTermica(k).GUID_SI_C = ClGlobal.edificio.Accumuli(i).GUID_SI_C Then
                                                guidcentraleorigine = k
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' The tank first takes the linked plant's service and all three
                                ' system GUIDs.
                                ClGlobal.edificio.Accumuli(i).Servizio = collCentraleTermica(J).Servizio
                                ClGlobal.edificio.Accumuli(i).GUID_SI_H = collCentraleTermica(J).GUID_SI_H
                                ClGlobal.edificio.Accumuli(i).GUID_SI_C = collCentraleTermica(J).GUID_SI_C
                                ClGlobal.edificio.Accumuli(i).GUID_SI_W = collCentraleTermica(J).GUID_SI_W
                                Exit For
                            End If
                        Next
                        ' When a mismatch was found and another plant serves the tank's original
                        ' system, the tank is moved to that plant and takes its service and GUIDs,
                        ' which overrides the values just copied.
                        If incongruenzaTrovata AndAlso guidcentraleorigine <> -1 Then
                            If Programma.isLogical() Then MsgBox("Attenzione, ho corretto un'incongruenza nell'accumulo: " + ClGlobal.edificio.Accumuli(i).Nome, MsgBoxStyle.Critical, "Messaggio solo per ISLOGICAL")
                            ' The message above only appears in logical mode; the correction is
                            ' made either way.
                            ClGlobal.edificio.Accumuli(i).GUIDCentrale = collCentraleTermica(guidcentraleorigine).GUID
                            ClGlobal.edificio.Accumuli(i).Servizio = collCentraleTermica(guidcentraleorigine).Servizio
                            ClGlobal.edificio.Accumuli(i).GUID_SI_H = collCentraleTermica(guidcentraleorigine).GUID_SI_H
                            ClGlobal.edificio.Accumuli(i).GUID_SI_C = collCentraleTermica(guidcentraleorigine).GUID_SI_C
                            ClGlobal.edificio.Accumuli(i).GUID_SI_W = collCentraleTermica(guidcentraleorigine).GUID_SI_W
                        End If
                    End If
                End If
            End If

        Next
        ' The project is only saved when its method was not stable and a generator change above
        ' set metodostabile.
        If Not ClGlobal.prog.MetodoDiCalcoloStabile And metodostabile Then
            ' Setting the flag and saving means later runs skip the method alignment block for
            ' generators.
            ClGlobal.prog.MetodoDiCalcoloStabile = True
            ClGlobal.prog.Salva(False)
        End If

        ProgressBar.Increment(1)
        Application.DoEvents()
        '
        'riarmonizza input progettuali
        '
        Dim wint As cl_Collezione_SistemaImpiantistico_W = ClGlobal.edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")
        ' Active W, H and C systems of the current state; the branches of every zone are checked
        ' against them.
        Dim hint As cl_Collezione_SistemaImpiantistico_H = ClGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
        Dim rcint As cl_Collezione_SistemaImpiantistico_C = ClGlobal.edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")
        '
        Dim rwint As New cl_Collezione_Ramificazioni_W
        ' These collections are reused across zones and cleared at the start of each zone.
        Dim rwlocal As New cl_Collezione_Ramificazioni_W
        Dim rhint As New cl_Collezione_Ramificazioni_H
        Dim rclocal As New cl_Collezione_Ramificazioni_C
        Dim rhDiZona As cl_Collezione_Ramificazioni_H
        Dim rhPerSI As cl_Collezione_Ramificazioni_H
        Dim rcDiZona As cl_Collezione_Ramificazioni_C
        Dim rcPerSI As cl_Collezione_Ramificazioni_C
        Dim wsistemaImpiantistico As cl_SistemaImpiantistico_W
        '
        Dim collRwSIAttivi As New Dictionary(Of String, String)
        ' The dictionaries act as sets of active system GUIDs, one for each service.
        Dim collRhSIAttivi As New Dictionary(Of String, String)
        Dim collRcSIAttivi As New Dictionary(Of String, String)
        '
        If fast = False Then
            '
            For Each wsi As cl_SistemaImpiantistico_W In wint
                ' Dictionary.Add would not accept a GUID already present, so each system GUID is
                ' recorded once.
                collRwSIAttivi.Add(wsi.GUID, wsi.GUID)
            Next
            For Each hsi As cl_SistemaImpiantistico_H In hint
                collRhSIAttivi.Add(hsi.GUID, hsi.GUID)
            Next
            For Each csi As cl_SistemaImpiantistico_C In rcint
                collRcSIAttivi.Add(csi.GUID, csi.GUID)
            Next
            '
            For idzona As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                ' rwint, rhint and rclocal collect the branches to remove for the current zone, so
                ' they are cleared for each zone.
                rwint.Clear()
                rhint.Clear()
                rclocal.Clear()
                Dim ricrearewlocal As Boolean = False
                Dim ricrearehlocal As Boolean = False
                ' A new zone object is built from the project zone's id only, and its branches are
                ' loaded from its files.
                Dim zonaR As New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                ' Zones are indexed 1-based like the other zone loops.
                zonaR.Id = ClGlobal.prog.IstanzaProprieta.gb_Zone(idzona).id
                zonaR.Recupera_Ramificazioni_2013()
                '
                'rimuove tutti i riferimenti dei SI non attivi o non presenti 
                'cerca rami H attivi ma di SI non attivi o non presenti
                'cerca rami attivi di SI attivi ma senza ramo attivo
                '
                rwlocal = zonaR.Get_Ramificazioni_W("STATODIFATTO")
                ' W branches whose system is not active are removed from the zone, and the zone is
                ' saved.
                For Each rw As cl_Ramificazione_W In rwlocal
                    'verifica se è attivo e si attivo
                    If Not collRwSIAttivi.ContainsKey(rw.GUID_SI) Then rwint.Add(rw)
                Next
                ' ricrearewlocal records that the W branches changed, which triggers the reset of
                ' the active flags below.
                If rwint.Count > 0 Then
                    ricrearewlocal = True
                    For k = 0 To rwint.Count - 1
                        zonaR.Ramificazioni_W.Remove(rwint(k))
                    Next
                    zonaR.Salva_Ramificazioni_2013()
                End If
                'memorizzo gli impianti delle ramificazioni attive
                rwlocal = zonaR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                ' SIattivi holds the systems that had an active W branch before duplicates were
                ' removed; it decides which systems are switched on again later.
                Dim SIattivi As New List(Of String)
                For k = 0 To rwlocal.Count - 1
                    SIattivi.Add(rwlocal(k).GUID_SI)
                Next
                'controllo la presenza o meno di ogni Impianto per vedere se ne manca qualcuno
                Dim SIsenzaramo As New List(Of String)

                ' The branch list is fetched again after the removals.
                rwlocal = zonaR.Get_Ramificazioni_W("STATODIFATTO")
                ' For each active W system the first branch is kept and switched on, later
                ' branches of the same system are queued for removal, and systems with no branch
                ' are noted.
                For Each SI As cl_SistemaImpiantistico_W In wint
                    Dim tocca As Boolean = False
                    ' Inside the loop below the list is never empty, so the first matching branch
                    ' is always switched on.
                    Dim attivaSI As Boolean = rwlocal.Count > 0
                    For Each r As cl_Ramificazione_W In rwlocal
                        If r.GUID_SI = SI.GUID Then
                            ' For example three branches for one system: the first is kept and the
                            ' other two are removed.
                            If tocca = True Then
                                rwint.Add(r)

                            Else
                                tocca = True
                                r.boolAttiva_2013 = attivaSI
                            End If

                        End If
                    Next
                    ' A system with no branch at all gets a new one further down.
                    If tocca = False Then
                        SIsenzaramo.Add(SI.GUID)

                    End If
                Next
                ' rwint still holds the branches already removed earlier, and removing them again
                ' leaves the collection as it is.
                If rwint.Count > 0 Then
                    ricrearewlocal = True
                    For k = 0 To rwint.Count - 1
                        zonaR.Ramificazioni_W.Remove(rwint(k))
                    Next
                    zonaR.Salva_Ramificazioni_2013()
                End If

                ' New W branches are added switched off and named by their position in the
                ' collection.
                If SIsenzaramo.Count > 0 Then
                    ricrearehlocal = True
                    For k = 0 To SIsenzaramo.Count - 1
                        ' The new branch is the last one added, and the With block names it and
                        ' switches it off.
                        zonaR.Ramificazioni_W.Add(New cl_Ramificazione_W(SIsenzaramo(k)))
                        With zonaR.Ramificazioni_W(zonaR.Ramificazioni_W.Count - 1)
                            .Nome = cl_Ramificazione.CreaNome_Default(zonaR.Ramificazioni_W.Count, clDati.E_SINGOLO_SERVIZIO.W)
                            .boolAttiva_2013 = False
                        End With
                    Next
                    zonaR.Salva_Ramificazioni_2013()
                End If
                'se sono state create delle nuove locali metto a false
                If ricrearewlocal = True Or ricrearehlocal = True Then
                    ' After any change, every current-state W branch is switched off and then only
                    ' the branches of systems listed in SIattivi are switched on again.
                    rwlocal = zonaR.Get_Ramificazioni_W("STATODIFATTO")

                    ' Branches of other states are left as they are.
                    For Each ramo As cl_Ramificazione_W In zonaR.Ramificazioni_W
                        If ramo.Stato = "STATODIFATTO" Then
                            ramo.boolAttiva_2013 = False
                        End If
                    Next
                    '
                    'ne riabilito uno
                    '
                    For Each SI As cl_SistemaImpiantistico_W In wint
                        ' A system is switched on again only if it had an active branch before
                        ' this zone was changed.
                        Dim attivaSI As Boolean = SIattivi.Contains(SI.GUID)
                        For Each r As cl_Ramificazione_W In zonaR.Ramificazioni_W
                            If r.Stato = "STATODIFATTO" Then
                                If r.GUID_SI = SI.GUID Then
                                    r.boolAttiva_2013 = attivaSI
                                End If
                            End If
                        Next
                    Next
                    '
                    zonaR.Salva_Ramificazioni_2013()
                End If
                'corregge
                'se più ramificazioni vinci quella con la G maggiore altrimeni corregge cablandola ormalmente
                'verificare che l'ultima ramificazione sia vinciora


                Dim sw As Boolean = False
                ' sw records whether any branch of a missing system has to be removed, and this
                ' decides whether the zone is saved.
                Dim swh As Boolean = False

                ' When more than one W branch is active, only the last active one (counting from
                ' the end) stays on.
                rwlocal = zonaR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                ' For example active branches R1, R2 and R3 leave R3 on and switch R1 and R2 off.
                If rwlocal.Count > 1 Then
                    Dim SINFproperty As String = ""
                    ' The search goes from the end, so the highest index that is still active
                    ' wins.
                    For k = rwlocal.Count - 1 To 0 Step -1
                        If rwlocal(k).boolAttiva_2013 Then
                            SINFproperty = rwlocal(k).GUID
                            Exit For
                        End If
                    Next
                    ' Every branch with a different GUID is switched off.
                    For k = rwlocal.Count - 1 To 0 Step -1
                        If rwlocal(k).GUID <> SINFproperty Then
                            rwlocal(k).boolAttiva_2013 = False
                        End If
                        If rwlocal.Count = 1 Then Exit For
                    Next
                End If
                'potrei correggere qui gli impianti non continui 
                'con la ramifaicazione a 1
                Dim uismo_ramisbagliate As New cl_Collezione_Ramificazioni_W
                ' Current-state W branches whose system is not among the active W systems are
                ' collected for removal.
                If Not zonaR.Ramificazioni_W Is Nothing Then
                    For k = 0 To zonaR.Ramificazioni_W.Count - 1
                        If zonaR.Ramificazioni_W(k).Stato = "STATODIFATTO" Then
                            wsistemaImpiantistico = Nothing
                            ' Find looks the system up by GUID among the active W systems; no
                            ' result means the system is missing.
                            wsistemaImpiantistico = wint.Find(zonaR.Ramificazioni_W(k).GUID_SI)
                            If wsistemaImpiantistico Is Nothing Then
                                uismo_ramisbagliate.Add(zonaR.Ramificazioni_W(k))
                            End If
                        End If
                    Next
                End If
                'elimino uno ad uno per gestire l'uscita del CODICE
                sw = uismo_ramisbagliate.Count > 0

                ' Branches are removed one by one, and the loop stops early when the zone has no W
                ' branches left.
                While uismo_ramisbagliate.Count > 0
                    zonaR.Ramificazioni_W.Remove(uismo_ramisbagliate(0))
                    If zonaR.Ramificazioni_W Is Nothing Or zonaR.Ramificazioni_W.Count = 0 Then
                        Exit While
                    End If
                    ' The branch just removed is dropped from the work list, so the next one comes
                    ' to index 0.
                    uismo_ramisbagliate.RemoveAt(0)
                End While
                '
                If sw Then
                    zonaR.Salva_Ramificazioni_2013()
                End If
                '
                'rimuove tutti i riferimenti dei SI non attivi o non presenti 
                'cerca rami H attivi ma di SI non attivi o non presenti
                'cerca rami attivi di SI attivi ma senza ramo attivo
                '
                zonaR.Recupera_Ramificazioni_2013()
                ' The zone is loaded again so that the H checks see the saved W changes, and H
                ' branches of inactive systems are removed.
                rhDiZona = zonaR.Get_Ramificazioni_H("STATODIFATTO")
                For Each rh As cl_Ramificazione_H In rhDiZona
                    'verifica se è attivo e si attivo
                    If Not collRhSIAttivi.ContainsKey(rh.GUID_SI) Then rhint.Add(rh)
                Next
                ' The zone is only saved when something was removed.
                If rhint.Count > 0 Then
                    For k = 0 To rhint.Count - 1
                        zonaR.Ramificazioni_H.Remove(rhint(k))
                    Next
                    zonaR.Salva_Ramificazioni_2013()
                End If

                ' SIsenzaramo_H lists active heating systems with no H branch; each of them gets a
                ' new branch that is switched off.
                Dim SIsenzaramo_H As New List(Of String)
                ' The branch list is fetched again after the removals.
                rhPerSI = zonaR.Get_Ramificazioni_H("STATODIFATTO")
                ' For each active heating system, the first two matching branches are recorded,
                ' then the branch count is capped and airflows are removed from branches of
                ' systems that are not air-based.
                For Each SI As cl_SistemaImpiantistico_H In hint
                    Dim tocca As Boolean = False
                    Dim primoriferimento As cl_Ramificazione_H = Nothing
                    Dim secondoriferimento As cl_Ramificazione_H = Nothing

                    For Each r As cl_Ramificazione_H In rhPerSI
                        If r.GUID_SI = SI.GUID Then
                            ' Only the first two matches are kept; a third or later match changes
                            ' only tocca.
                            If primoriferimento Is Nothing Then
                                primoriferimento = r
                            Else
                                If secondoriferimento Is Nothing Then
                                    secondoriferimento = r
                                End If
                            End If
                            tocca = True
                        End If
                    Next
                    ' A system with no branch is queued for a new one.
                    If tocca = False Then SIsenzaramo_H.Add(SI.GUID)
                    ' With two branches, an inactive first one is switched on when the second is
                    ' active, and a system that is not hydronic keeps only the first on.
                    If Not primoriferimento Is Nothing And Not secondoriferimento Is Nothing Then
                        ' For example first off and second on: the first is switched on, and for a
                        ' non-hydronic system the second is then switched off.
                        If Not primoriferimento.boolAttiva_2013 And secondoriferimento.boolAttiva_2013 Then
                            primoriferimento.boolAttiva_2013 = True
                            zonaR.Salva_Ramificazioni_2013()
                        End If
                        ' Hydronic systems may keep both branches switched on.
                        If Not SI.IsIdronico Then
                            If secondoriferimento.boolAttiva_2013 Then
                                secondoriferimento.boolAttiva_2013 = False
                                zonaR.Salva_Ramificazioni_2013()
                            End If
                        End If
                    End If
                    ' The branches are taken again for the cap, through the helper that finds
                    ' every branch of this system.
                    Dim ramHS As cl_Collezione_Ramificazioni_H = zonaR.Get_Ramificazioni_H_Di_Un_SI_H(SI.GUID)
                    ' A hydronic system may keep up to 2 branches and any other system 1. Beyond
                    ' that, every branch from index 2 (hydronic) or from index 1 (other) is
                    ' switched off. For example, a hydronic system with 3 branches leaves
                    ' indices 0 and 1 as they were, while a non-hydronic system with 2 branches
                    ' has the second switched off.
                    If (ramHS.Count > IIf(SI.IsIdronico, 2, 1)) Then
                        For k As Integer = IIf(SI.IsIdronico, 2, 1) To ramHS.Count - 1
                            ramHS(k).boolAttiva_2013 = False
                        Next
                        zonaR.Salva_Ramificazioni_2013()
                    End If
                    '
                    'verifica che le portate meccaniche non siano messe su ramificazioni H non ad aria
                    '
                    If Not SI.IsAeraulico Then
                        ' This flag triggers a save when any branch of a system that is not
                        ' air-based had mechanical airflows.
                        Dim ricreaEsisteunaportataSuuramoH As Boolean = False
                        For Each rh As cl_Ramificazione_H In ramHS
                            ' Branches without an airflow list are skipped.
                            If rh.listaGUID_PortateAriaMeccaniche Is Nothing Then Continue For
                            If rh.listaGUID_PortateAriaMeccaniche.Count > 0 Then
                                ' A system that is not air-based cannot carry mechanical airflows,
                                ' so its branches lose all of them.
                                rh.listaGUID_PortateAriaMeccaniche.Clear()
                                ricreaEsisteunaportataSuuramoH = True
                            End If
                        Next
                        If ricreaEsisteunaportataSuuramoH Then
                            zonaR.Salva_Ramificazioni_2013()
                        End If
                    End If


                Next

                'elimina le portate meccaniche ripetute su più ramificazioni
                Dim rightribute As New Dictionary(Of String, String)
                ' Each mechanical airflow GUID may appear on only one H branch in the zone: the
                ' first branch keeps it and later branches lose it.
                Dim oldClear As Boolean = False
                ' For example R1 with [a, b] and R2 with [b, c] leave R1 as it is and reduce R2 to
                ' [c].
                For Each ramh In rhDiZona
                    Dim newGuid As New List(Of String)
                    For Each guid In ramh.listaGUID_PortateAriaMeccaniche
                        ' rightribute holds the GUIDs already given to a branch in this zone.
                        If rightribute.ContainsKey(guid) = False Then
                            rightribute.Add(guid, guid)
                            newGuid.Add(guid)
                        Else
                            oldClear = True
                        End If
                    Next

                    ' The list is replaced by the filtered one even when nothing was removed; the
                    ' save only happens when oldClear is set.
                    ramh.listaGUID_PortateAriaMeccaniche = newGuid
                Next
                If oldClear Then
                    zonaR.Salva_Ramificazioni_2013()
                End If

                ' New H branches are appended switched off and named by their position.
                If SIsenzaramo_H.Count > 0 Then
                    For k = 0 To SIsenzaramo_H.Count - 1
                        zonaR.Ramificazioni_H.Add(New cl_Ramificazione_H(SIsenzaramo_H(k)))
                        With zonaR.Ramificazioni_H(zonaR.Ramificazioni_H.Count - 1)
                            .Nome = cl_Ramificazione.CreaNome_Default(zonaR.Ramificazioni_H.Count, clDati.E_SINGOLO_SERVIZIO.H)
                            .boolAttiva_2013 = False
                        End With
                    Next
                    zonaR.Salva_Ramificazioni_2013()
                End If
                ' The zone is reloaded before the C checks, then C branches of inactive cooling
                ' systems are removed.
                zonaR.Recupera_Ramificazioni_2013()
                rcDiZona = zonaR.Get_Ramificazioni_C("STATODIFATTO")
                For Each rc As cl_Ramificazione_C In rcDiZona
                    'verifica se è attivo e si attivo
                    If Not collRcSIAttivi.ContainsKey(rc.GUID_SI) Then rclocal.Add(rc)
                Next

                ' The zone is only saved when something was removed.
                If rclocal.Count > 0 Then
                    For k = 0 To rclocal.Count - 1
                        zonaR.Ramificazioni_C.Remove(rclocal(k))
                    Next
                    zonaR.Salva_Ramificazioni_2013()
                End If
                Dim SIsenzaramo_C As New List(Of String)
                rcPerSI = zonaR.Get_Ramificazioni_C("STATODIFATTO")
                ' The cooling systems follow the same first-and-second rule as heating.
                For Each SI As cl_SistemaImpiantistico_C In rcint
                    Dim tocca As Boolean = False
                    Dim primoriferimento As cl_Ramificazione_C = Nothing
                    Dim secondoriferimento As cl_Ramificazione_C = Nothing

                    For Each r As cl_Ramificazione_C In rcPerSI
                        If r.GUID_SI = SI.GUID Then
                            If primoriferimento Is Nothing Then
                                primoriferimento = r
                            Else
                                If secondoriferimento Is Nothing Then
                                    secondoriferimento = r
                                End If
                            End If
                            tocca = True
                        End If
                    Next
                    If tocca = False Then SIsenzaramo_C.Add(SI.GUID)
                    ' With two branches, an inactive first one is switched on when the second is
                    ' active, and a system that is not hydronic keeps only the first on.
                    If Not primoriferimento Is Nothing And Not secondoriferimento Is Nothing Then
                        If Not primoriferimento.boolAttiva_2013 And secondoriferimento.boolAttiva_2013 Then
                            primoriferimento.boolAttiva_2013 = True
                            zonaR.Salva_Ramificazioni_2013()
                        End If
                        If Not SI.IsIdronico Then
                            If secondoriferimento.boolAttiva_2013 Then
                                secondoriferimento.boolAttiva_2013 = False
                                zonaR.Salva_Ramificazioni_2013()
                            End If
                        End If
                    End If
                    ' Unlike heating, the cap only counts branches that are already active,
                    ' fetched through the active-only helper.
                    Dim ramCS As cl_Collezione_Ramificazioni_C = zonaR.Get_Ramificazioni_C_Attive_Di_Un_SI_C(SI.GUID, "STATODIFATTO")
                    ' The cap keeps up to 2 active branches for hydronic systems and 1 for the
                    ' others, and switches off the rest.
                    If (ramCS.Count > IIf(SI.IsIdronico, 2, 1)) Then
                        For k As Integer = IIf(SI.IsIdronico, 2, 1) To ramCS.Count - 1
                            ramCS(k).boolAttiva_2013 = False
                        Next
                        zonaR.Salva_Ramificazioni_2013()
                    End If

                Next
                ' New C branches are appended switched off and named by their position.
                If SIsenzaramo_C.Count > 0 Then
                    For k = 0 To SIsenzaramo_C.Count - 1
                        zonaR.Ramificazioni_C.Add(New cl_Ramificazione_C(SIsenzaramo_C(k)))
                        With zonaR.Ramificazioni_C(zonaR.Ramificazioni_C.Count - 1)
                            .Nome = cl_Ramificazione.CreaNome_Default(zonaR.Ramificazioni_C.Count, clDati.E_SINGOLO_SERVIZIO.C)
                            .boolAttiva_2013 = False
                        End With
                    Next
                    zonaR.Salva_Ramificazioni_2013()
                End If


                ' The airflow GUID set is emptied, so the C deduplication does not drop GUIDs that
                ' are also used by H branches.
                rightribute.Clear()
                oldClear = False
                ' Each mechanical airflow GUID stays only on the first C branch of the zone that
                ' lists it.
                For Each ramc In rcDiZona
                    Dim newGuid As New List(Of String)
                    For Each guid In ramc.listaGUID_PortateAriaMeccaniche
                        If rightribute.ContainsKey(guid) = False Then
                            rightribute.Add(guid, guid)
                            newGuid.Add(guid)
                        Else
                            oldClear = True
                        End If
                    Next

                    ramc.listaGUID_PortateAriaMeccaniche = newGuid
                Next
                If oldClear Then
                    zonaR.Salva_Ramificazioni_2013()
                End If
                ' The set and the zone references are released before the next zone.
                rightribute.Clear()
                rightribute = Nothing

                zonaR = Nothing
                rwlocal = Nothing
                rhDiZona = Nothing
                rcDiZona = Nothing
                rhPerSI = Nothing
                rcPerSI = Nothing
                '
            Next
        End If

        ' Increment after the branch phase, which runs even when fast skipped the branches.
        ProgressBar.Increment(1)
        Application.DoEvents()
        '
        'chiudo il DB
        '
        clHelperDBSqlCE.ChiudiDB(cndb)
        '
        For i = 0 To ClGlobal.edificio.Accumuli.Count - 1
            ' An undefined HW tank that serves both H and W becomes Centrale when a plant serving
            ' both has the same H and W system GUIDs.
            If ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.NonDefinito And ClGlobal.edificio.Accumuli(i).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                For m = 0 To collCentraleTermica.Count - 1
                    ' Serve_H and Serve_W are checked on the tank and on the plant before the
                    ' GUIDs are compared.
                    If ClGlobal.edificio.Accumuli(i).Serve_H And ClGlobal.edificio.Accumuli(i).Serve_W Then
                        If collCentraleTermica(m).Serve_H And collCentraleTermica(m).Serve_W Then
                            If collCentraleTermica(m).GUID_SI_H = ClGlobal.edificio.Accumuli(i).GUID_SI_H Then
                                If collCentraleTermica(m).GUID_SI_W = ClGlobal.edificio.Accumuli(i).GUID_SI_W Then
                                    ' A plant that already received a solar tank is skipped and
                                    ' the search continues with the next plant.
                                    If dicstaccumuli_idcentrale.ContainsKey(collCentraleTermica(m).GUID) Then Continue For
                                    ' The type is changed but the plant GUID is not set here.
                                    ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.Centrale
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Next
        '
        ProgressBar.Increment(1)
        ' Increment after the final tank pass.
        Application.DoEvents()
        '
        'elimina gli scenari non riferiti a questa configurazione dell'impianto
        '
        Scenari.ArmonizzaFileScenariEliminaOrfani(ClGlobal.folderTemp)
        '
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 = False Then ClGlobal.edificio.Remove_CentraliTermiche("SENZAIMPIANTO", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        ' Placeholder "SENZAIMPIANTO" plants are removed for each service (heating, hot water,
        ' cooling) where the building is not flagged as having no plant.
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 = False Then ClGlobal.edificio.Remove_CentraliTermiche("SENZAIMPIANTO", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then ClGlobal.edificio.Remove_CentraliTermiche("SENZAIMPIANTO", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
        'RELAZIONE----
        If Not ClGlobal.prog.SoloBonusFiscali Then
            ' This part is skipped for tax-bonus-only projects. The other projects collect each
            ' generator substitution as "old plant GUID|new plant GUID".
            Dim statidaeliminare As New List(Of String)
            'faccio una lista di tutti gli scenari da eliminare associati a certi guid da eliminare
            'leggo e scorro gli scenari e le relative sostituzioni calde
            Dim dagliscenari As Scenari
            ' Scenarios are read for the building GUID and for each unit GUID.
            Dim udUI As New List(Of String)
            ' The building itself comes first, before its units.
            udUI.Add(ClGlobal.edificio.GUID)
            For u = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                udUI.Add(ClGlobal.edificio.UnitàImmobiliari(u).GUID)
            Next

            For Each guidvettore As String In udUI
                ' Each GUID gives its own Scenari object, loaded from the temp folder.
                dagliscenari = New Scenari(guidvettore, ClGlobal.folderTemp)

                ' Only scenarios that were loaded and are not empty are examined.
                dagliscenari.Carica(True, "")
                If dagliscenari.Count > 0 Then
                    For i = 0 To dagliscenari.Count - 1
                        For k = 0 To dagliscenari(i).Sostituzioni.Count - 1
                            ' Only generator substitutions are collected.
                            If dagliscenari(i).Sostituzioni(k).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                                ' For example replacing plant C2 with N2 gives "C2|N2".
                                Dim asso As String = dagliscenari(i).Sostituzioni(k).GUIDCentraleDaSostuire + "|" + dagliscenari(i).Sostituzioni(k).GUIDCentraleNuova
                                ' Each pair is stored only once.
                                If Not statidaeliminare.Contains(asso) Then
                                    statidaeliminare.Add(asso)
                                End If
                            End If
                        Next
                    Next
                End If
            Next
            '
            'scorro le centrali attive e cancello le associazioni corrette (quindi posso lasciare le congruenze
            '
            Dim guidprimario As New List(Of String)
            ' Pairs whose old plant is an active plant are valid, so they are dropped from the
            ' list.
            For Each cen As cl_CentraleTermica In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                guidprimario.Clear()
                For i = 0 To statidaeliminare.Count - 1
                    'ho trovato un braccetto da eliminare

                    If statidaeliminare(i).StartsWith(cen.GUID) Then
                        ' The pairs are matched on their prefix, which is the old plant GUID.
                        guidprimario.Add(statidaeliminare(i))

                    End If
                Next
                ' Removing after the scan keeps the list unchanged while it is being read.
                For i = 0 To guidprimario.Count - 1
                    statidaeliminare.Remove(guidprimario(i))

                Next
            Next
            '
            'quindi ho un elenco di incongruenze rispetto alla centrale che serve
            'verifico se sono tutte nell'ipotesi che le centrali siano eliminabili 
            'cioè le centrali orfane quindi senza stato
            '
            Dim guidsecondario As New List(Of String)
            ' Plants with an empty Stato that appear as the new plant in a remaining pair are
            ' deleted. For example, with the active plant C1 the pair "C1|N1" was dropped above,
            ' while "C2|N2" with C2 inactive leads to N2 being removed when its Stato is empty.
            For Each cen As cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                ' Plants that have any state are never deleted here.
                If cen.Stato <> String.Empty Then Continue For
                For i = 0 To statidaeliminare.Count - 1
                    'ho trovato un braccetto da eliminare
                    'sono sicuro perciò che corrisponda a un cn che esiste difronte ad un cn che non esiste più nella lista 
                    If statidaeliminare(i).EndsWith(cen.GUID) Then
                        ' The search stops at the first match, so each plant is listed once.
                        guidsecondario.Add(cen.GUID)
                        Exit For
                    End If
                Next
            Next
            'elimino le centrali orfane
            '
            For i = 0 To guidsecondario.Count - 1
                ' EliminaCentrale receives the building, the temp folder and the project along
                ' with the GUID.
                cl_CollezioneCentraleTermica.EliminaCentrale(guidsecondario(i), ClGlobal.edificio, ClGlobal.folderTemp, ClGlobal.prog)
            Next
            'OPZIONE DEFAULT PER CENTRALE TERMICA SU RIPARTIZIONE IMPIANTO

        End If


        ' The project-wide sharing settings are copied to every plant only once, after which the
        ' flag is set so later runs leave each plant's own settings alone.
        If Not ClGlobal.prog.RipartizioneSuCentrale Then
            ' The loop covers all plants, active or not.
            For k = 0 To ClGlobal.edificio.CentraliTermiche.Count - 1
                With ClGlobal.edificio.CentraliTermiche(k)
                    .RipartisciImpianto = ClGlobal.prog.boolRipartisciImpianto
                    .TipoRipartizioneImpianto = ClGlobal.prog.TipoRipartizioneImpianto
                    .ValoreRipartizioneImpianto = ClGlobal.prog.ValoreRipartizioneImpianto
                End With
            Next
            ' Setting the flag means this block does not run again, even if the project-wide
            ' settings change later.
            ClGlobal.prog.RipartizioneSuCentrale = True
        End If


        ' nUta is the last plant index, so the loop covers all plants.
        Dim nUta As Integer
        nUta = ClGlobal.edificio.CentraliTermiche.Count - 1
        For k = 0 To nUta
            With ClGlobal.edificio.CentraliTermiche(k)
                If .boolUTA Then
                    ' A plant keeps its air handling unit link only when the GUID is filled in and
                    ' the building still has a unit with that GUID.
                    If String.IsNullOrEmpty(.GUID_UTA) OrElse ClGlobal.edificio.UTA.Find(.GUID_UTA) Is Nothing Then
                        .boolUTA = False
                    End If
                End If
            End With
        Next
        ' Last increment before the ventilation names are computed and the solar archives cleaned.
        ProgressBar.Increment(1)
        Application.DoEvents()
        '
        clCollezione_ZoneRiscaldate.CalcolaNomiVentilazione()
        '
        PulisciSolari()
        '
        ProgressBar.Visible = False
        ' The label is hidden here too, so both controls end hidden.
        lblStatus.Visible = False

    End Sub
    ''' <summary>
    ''' Reads the scenario archives to find which solar panels are referenced by replacements. It
    ''' then deletes panel data files and removes panel objects that are neither current-state nor
    ''' referenced, and finally resolves an unset plant state. The same steps run for photovoltaic
    ''' and solar thermal.
    ''' </summary>
    Public Shared Sub PulisciSolari()

        ' Any failing step, such as a file that cannot be deleted, continues with the next
        ' statement.
        On Error Resume Next

        ' The search covers every subfolder of the temp folder.
        Dim scendi As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(ClGlobal.folderTemp, FileIO.SearchOption.SearchAllSubDirectories, "ArchivioInterventi_Legge90_*.xml")
        Dim info As String
        Dim listaSOLFOmemory As New List(Of String)
        Dim listaSOLTERmemory As New List(Of String)

        For Each archivio As String In scendi
            ' File names are lowered before parsing, so the GUIDs taken from them are lower case.
            info = My.Computer.FileSystem.GetName(archivio).ToLower
            ' Skipping the 27-character prefix "ArchivioInterventi_Legge90_" leaves the GUID the
            ' scenarios belong to, which becomes the Scenari key.
            info = info.Substring(27)
            info = info.Replace(".xml", "")
            ' Each archive is loaded through Scenari with the GUID taken from its name.
            Dim k As New Certificazione.Scenari(info, ClGlobal.folderTemp)
            k.Carica(True, "")
            For i = 0 To k.Count - 1
                For j = 0 To k(i).Sostituzioni.Count - 1
                    ' Only solar substitutions are read, and each non-empty photovoltaic or solar
                    ' thermal GUID is added to its own list.
                    If k(i).Sostituzioni(j).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                        If k(i).Sostituzioni(j).GUIDSolareFoto <> "" Then
                            listaSOLFOmemory.Add(k(i).Sostituzioni(j).GUIDSolareFoto)
                        End If
                        If k(i).Sostituzioni(j).GUIDSolareTermico <> "" Then
                            listaSOLTERmemory.Add(k(i).Sostituzioni(j).GUIDSolareTermico)
                        End If
                    End If
                Next


            Next
        Next

        ' Current-state photovoltaic GUIDs and all other photovoltaic GUIDs are kept in separate
        ' lists.
        Dim guidsBuonifotovoltaico As New List(Of String)
        Dim guidsScuolaifotovoltaico As New List(Of String)
        ' Each panel goes into exactly one of the two lists.
        For i = 0 To ClGlobal.edificio.SolariFotovoltaici.Count - 1
            If ClGlobal.edificio.SolariFotovoltaici(i).Stato = "STATODIFATTO" Then
                guidsBuonifotovoltaico.Add(ClGlobal.edificio.SolariFotovoltaici(i).GUID)
            Else
                guidsScuolaifotovoltaico.Add(ClGlobal.edificio.SolariFotovoltaici(i).GUID)
            End If
        Next

        ' nomearctopulire collects the files to delete from both panel types, and the deletion
        ' happens after both scans.
        Dim archivi As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(ClGlobal.folderTemp, FileIO.SearchOption.SearchAllSubDirectories, "DatiPannelloFotovoltaico_*.xml")
        Dim nomearctopulire As New List(Of String)
        For Each archivio As String In archivi
            info = My.Computer.FileSystem.GetName(archivio).ToLower
            ' Skipping the 25-character prefix "DatiPannelloFotovoltaico_" leaves the GUID parts;
            ' for example "datipannellofotovoltaico_abc_statodifatto.xml" becomes
            ' "abc_statodifatto", split into "abc" and "statodifatto".
            info = info.Substring(25)
            info = info.Replace(".xml", "")
            ' Field 0 is the panel GUID and field 1 is the second GUID part, which is compared
            ' with the scenario references.
            Dim splitta() As String = info.Split("_")
            ' Current-state files go when their panel no longer exists among the current-state
            ' panels.
            If info.Contains("statodifatto") Then
                If Not guidsBuonifotovoltaico.Contains(splitta(0)) Then
                    'elimina archivio dato che il solare fotovoltaico non esiste più
                    nomearctopulire.Add(archivio)
                End If
            Else
                'elimina dato che è stato rimpiazzpo da un nuovo solare fotovoltaico (caso mai che lo faccia)
                If Not guidsScuolaifotovoltaico.Contains(splitta(0)) OrElse listaSOLFOmemory.Contains(splitta(1)) Then
                    ' Other files go when their panel is not among the other-state panels, or when
                    ' the second part is referenced by a scenario photovoltaic replacement.
                    nomearctopulire.Add(archivio)
                End If
            End If
        Next
        ' The same two lists are built for solar thermal panels.
        Dim guidsBuonitermico As New List(Of String)
        Dim guidsScuolaitermico As New List(Of String)
        For i = 0 To ClGlobal.edificio.SolariTermici.Count - 1
            If ClGlobal.edificio.SolariTermici(i).Stato = "STATODIFATTO" Then
                guidsBuonitermico.Add(ClGlobal.edificio.SolariTermici(i).GUID)
            Else
                guidsScuolaitermico.Add(ClGlobal.edificio.SolariTermici(i).GUID)
            End If
        Next

        ' Solar thermal data files are checked with the same rules as the photovoltaic ones.
        archivi = My.Computer.FileSystem.GetFiles(ClGlobal.folderTemp, FileIO.SearchOption.SearchAllSubDirectories, "DatiPannelloTermico_*.xml")
        For Each archivio As String In archivi
            info = My.Computer.FileSystem.GetName(archivio).ToLower
            ' Skipping the 20-character prefix "DatiPannelloTermico_" leaves the GUID parts; for
            ' example "datipannellotermico_abc_statodifatto.xml" becomes "abc_statodifatto".
            info = info.Substring(20)
            info = info.Replace(".xml", "")
            Dim splitta() As String = info.Split("_")
            If info.Contains("statodifatto") Then
                If Not guidsBuonitermico.Contains(splitta(0)) Then
                    'elimina archivio dato che il solare termico non esiste più
                    nomearctopulire.Add(archivio)
                End If
            Else
                'elimina dato che è stato rimpiazzpo da un nuovo solare termico (caso mai che lo faccia)
                If Not guidsScuolaitermico.Contains(splitta(0)) OrElse listaSOLTERmemory.Contains(splitta(1)) Then
                    ' The second part is checked against the solar thermal scenario references.
                    nomearctopulire.Add(archivio)
                End If
            End If
        Next

        ' Files from both scans are deleted here, after all scanning is done.
        For Each archivio As String In nomearctopulire
            IO.File.Delete(archivio)
        Next

        'sono necessari solo se non qua su run-time(Quando si aprono i progetti)
        Dim solaridascartare As New List(Of cl_SolareTermico)
        ' Solar thermal systems that are not current-state are removed when no scenario
        ' replacement refers to them; they are collected first so the collection is not changed
        ' while being read.
        For i = 0 To ClGlobal.edificio.SolariTermici.Count - 1
            If ClGlobal.edificio.SolariTermici(i).Stato <> "STATODIFATTO" Then
                If Not listaSOLTERmemory.Contains(ClGlobal.edificio.SolariTermici(i).GUID) Then
                    solaridascartare.Add(ClGlobal.edificio.SolariTermici(i))
                End If
            End If
        Next
        ' Removal happens after the scan.
        For i = 0 To solaridascartare.Count - 1
            ClGlobal.edificio.SolariTermici.Remove(solaridascartare(i))
        Next
        ' The same removal rule is applied to photovoltaic systems.
        Dim solaridascartare_f As New List(Of cl_SolareFotovoltaico)
        For i = 0 To ClGlobal.edificio.SolariFotovoltaici.Count - 1
            If ClGlobal.edificio.SolariFotovoltaici(i).Stato <> "STATODIFATTO" Then
                If Not listaSOLFOmemory.Contains(ClGlobal.edificio.SolariFotovoltaici(i).GUID) Then
                    solaridascartare_f.Add(ClGlobal.edificio.SolariFotovoltaici(i))
                End If
            End If
        Next
        For i = 0 To solaridascartare_f.Count - 1
            ClGlobal.edificio.SolariFotovoltaici.Remove(solaridascartare_f(i))
        Next
        'Scorro raccolta e se nelle sostituzioni di relazione non trovo uno di questi gli tolgo servizio [-1]
        'imposto come stato 0
        '
        For i = 0 To ClGlobal.edificio.SolariTermici.Count - 1
            ' A plant state of -1 is treated as unset and becomes ESISTENTE. A current-state
            ' system becomes Nuovo instead when the project is certification-only.
            If ClGlobal.edificio.SolariTermici(i).StatoImpianto = -1 Then
                ' The solar thermal state is set with the photovoltaic enum's values.
                ClGlobal.edificio.SolariTermici(i).StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.ESISTENTE
                If ClGlobal.edificio.SolariTermici(i).Stato = "STATODIFATTO" Then
                    If ClGlobal.prog.SoloCERTIFICAZIONE Then ClGlobal.edificio.SolariTermici(i).StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo
                End If
            End If
        Next
        ' Photovoltaic systems get the same state rule.
        For i = 0 To ClGlobal.edificio.SolariFotovoltaici.Count - 1
            If ClGlobal.edificio.SolariFotovoltaici(i).StatoImpianto = -1 Then
                ClGlobal.edificio.SolariFotovoltaici(i).StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.ESISTENTE
                If ClGlobal.edificio.SolariFotovoltaici(i).Stato = "STATODIFATTO" Then
                    If ClGlobal.prog.SoloCERTIFICAZIONE Then ClGlobal.edificio.SolariFotovoltaici(i).StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens the given database and runs one statement against Materiali before closing it again; a
    ''' path that does not exist is ignored.
    ''' </summary>
    Public Shared Sub ApriChiudi(nomedb As String)
        ' Any error during opening or the query continues with the next statement.
        On Error Resume Next
        ' Without the file nothing is opened.
        If My.Computer.FileSystem.FileExists(nomedb) Then
            Dim cnDB As SqlCeConnection = Nothing
            ' cnDB is expected to be filled by ApriConnessione, and this call passes False where
            ' the other routines pass True.
            clHelperDBSqlCE.ApriConnessione(cnDB, nomedb, False)
            Dim dbcommand As SqlCeCommand = cnDB.CreateCommand()
            ' The SELECT is run through ExecuteNonQuery, so no rows are read.
            dbcommand.CommandText = "SELECT * FROM Materiali"
            dbcommand.ExecuteNonQuery()
            clHelperDBSqlCE.ChiudiDB(cnDB)
            ' DoEvents runs after the connection is closed.
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Delegates the whole upgrade to AggiornaRelazioneSDF with the given path and True; errors
    ''' from it continue with the next statement.
    ''' </summary>
    Public Shared Sub AggiornaDBPartendoDaVersione1(nomedb As String)

        On Error Resume Next
        ' The database path is passed through unchanged.
        TERMOLOG.Archivi.AggiornaDB.AggiornaRelazioneSDF(nomedb, True)

    End Sub

End Class
