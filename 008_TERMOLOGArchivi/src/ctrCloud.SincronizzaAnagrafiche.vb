' Keeps three kinds of local SQL Server Compact records (photovoltaic panels, fuels and Anagrafica
' entries) in step with a web service, in both directions. Each sync function reads its last sync
' time from the Sincronizzazione table and asks the service for elements of its type changed since
' then. It matches them to local records by GUID and compares their DataModifica values. Then it
' uploads newer or unlisted local records, downloads newer or missing remote ones, and deletes
' local ones the service reports as inactive. The new time is written back through
' SetDataUltimaSincronizzazioneSqlCE under the same key the function read with. The two helpers
' without the SqlCE suffix read and write the same Sincronizzazione table over a connection opened
' on Programma.Nome_db.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Cloud
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports WebServiceRalvaLin

Partial Public Class ctrCloud
    Inherits UserControl


#Region "sync"

    ''' <summary>
    ''' Returns the number of uploads, downloads and local deletions attempted, or 0 when no login
    ''' is stored. Between the two passes the local idDB values act as flags: 0 means skip, negative
    ''' means upload with dip True, and a positive id whose GUID is not in AlreadyDone means upload
    ''' with dip False.
    ''' </summary>
    Public Shared Function Sincronizza_PannelliFotovoltaici() As Integer
        ' Any failing statement is skipped and the sync carries on. A single failed upload,
        ' download or delete therefore does not stop the rest, but the sync date is not stored.
        Dim errore As Boolean = False
        On Error GoTo Gestione_Errore


        ' With no earlier row, the cut-off is the fixed default date in
        ' GetDataUltimaSincronizzazioneSqlCE, so a first run asks for everything changed since
        ' then.
        Dim dig As DateTime = GetDataUltimaSincronizzazioneSqlCE("pannellifotovoltaici")
        Dim countSync As Integer
        Dim _login_user, login_password As String
        Dim market As Boolean = False
        Dim professione As String = ""
        Dim FormaLegale As String = ""
        Dim PartitaIvaCF As String = ""
        Dim ComuneIscrizioneAlbo As String = ""
        Dim Conn As SqlCeConnection = Nothing
        ' Fills the credentials and the market flag by reference; all three are sent with the
        ' service query below.
        Abilitazione.Cloud_CaricaInfoLogin(_login_user, login_password, market, professione, FormaLegale, PartitaIvaCF, ComuneIscrizioneAlbo, "")

        ' Both values must be non-empty; otherwise the service is not contacted, the sync date is
        ' left alone and 0 is returned.
        If (_login_user <> "" AndAlso login_password <> "") Then

            ' A new service proxy is made per run; every request sends the user and password
            ' through clWS.Crittografa.
            Dim ws As New Strumenti.it.logical.www4.Service1

            'effettuo upload della ultima modifica
            Dim lista() As Strumenti.it.logical.www4.ElementoCommunityLite = ws.Elementi_GetModificati(clWS.Crittografa(_login_user), clWS.Crittografa(login_password), dig, "PANNELLO_FOTOVOLTAICO", market, True)
            ' A Nothing list skips all local work and leaves the sync date as it was, so the
            ' next run asks again from the same date.
            If (Not lista Is Nothing) Then

                LogWriter.Log.WriteMessage($"Start Sync PANNELLO_FOTOVOLTAICO: {""}", TraceEventType.Information)
                Dim cp As New clCollezione_PannelliFotovoltaici
                Dim nomedb As String = Programma.Nome_db()
                ' Loads local panels with dig as the date argument; this collection is both what
                ' Find searches by GUID and what the upload pass walks.
                cp.readFromDBFastLite(Nothing, dig)

                ' iDeleteID collects server ids to download, iDeleteDB collects local ids to
                ' delete, and AlreadyDone holds GUIDs that the server listed as active.
                Dim iDeleteID As New List(Of Integer)
                Dim iDeleteDB As New List(Of Integer)
                Dim AlreadyDone As New List(Of String)

                Dim els As clPannelloFotovoltaico
                Dim DeltaTimeS As Integer
                ' Tolerance in seconds: timestamps at most this far apart count as the same
                ' version and neither side is touched.
                Dim GiniziSecondi As Integer = 1
                Dim dip As Boolean
                Dim xml As String

                For Each el As Strumenti.it.logical.www4.ElementoCommunityLite In lista
                    ' Matching is by GUID only, so a local record with a different GUID is never
                    ' paired with a server element.
                    els = cp.Find(el.GUID)


                    If ((Not els Is Nothing)) Then

                        ' An inactive server element is queued for local deletion, and its idDB is
                        ' set to 0 so the upload pass skips it.
                        If (Not el.Attivo) Then
                            iDeleteDB.Add(els.idDB)
                            els.idDB = 0
                        Else

                            AlreadyDone.Add(els.GUID)

                            ' Absolute difference in whole seconds. Example: local 10:00:05
                            ' against server 10:00:03 gives 2, which exceeds 1, so the local copy
                            ' wins; 10:00:04 against 10:00:05 gives 1, and nothing happens.
                            DeltaTimeS = Math.Abs(DateDiff(DateInterval.Second, el.DataModifica, els.DataModifica))
                            If (DeltaTimeS > GiniziSecondi) Then
                                If (DateTime.Compare(els.DataModifica, el.DataModifica) > 0) Then
                                    If (el.Attivo) Then
                                        ' Negating is the upload flag: an idDB of 42 becomes -42,
                                        ' and the second pass sets dip True and restores 42 before
                                        ' reading.
                                        els.idDB = -els.idDB
                                    End If

                                Else
                                    If (DateTime.Compare(els.DataModifica, el.DataModifica) < 0) Then

                                        If (el.Attivo) Then
                                            ' The server copy is newer, so its server id is queued
                                            ' and the full element is fetched and written locally
                                            ' after the upload pass.
                                            iDeleteID.Add(el.id)
                                        End If

                                    Else
                                        els.idDB = 0 'uguali per datamodifica
                                    End If

                                End If
                            End If

                        End If


                    Else   'non trovato
                        If (el.Attivo) Then
                            ' Active on the server but absent locally, so it is queued for
                            ' download; an inactive element with no local copy needs nothing.
                            iDeleteID.Add(el.id)
                        End If

                    End If


                Next

                'se è in lista da aggiornare senza DB id non c'è
                For Each ecr As clPannelloFotovoltaico In cp
                    ' Zero marks records already handled above, either queued for deletion or
                    ' judged equal.
                    If (ecr.idDB = 0) Then Continue For
                    dip = ecr.idDB < 0
                    ' Uploads local records the server did not list, and those flagged newer;
                    ' listed records within the tolerance are skipped.
                    If (Not AlreadyDone.Contains(ecr.GUID) OrElse dip) Then

                        ' The connection is opened only when there is at least one upload, then
                        ' reused for every read in this pass.
                        If (Conn Is Nothing) Then Conn = clHelperDBSqlCE.getConnection

                        ' Restores the real key before reading, since the sign was only a flag.
                        ecr.idDB = Math.Abs(ecr.idDB)
                        ' Reloads the full record by id before ToXML serializes it, replacing what
                        ' readFromDBFastLite loaded.
                        ecr.readFromDB(ecr.idDB, Conn)

                        xml = ElementoCloud.ToXML(ecr)
                        ' Sends the element's GUID and local DataModifica with the XML; dip is
                        ' True only for elements that the server listed and that are newer
                        ' locally.
                        ws.Elementi_AddNew(clWS.Crittografa(_login_user), clWS.Crittografa(login_password), ecr.ToString(), ecr.Note, xml, "SECRET", "PANNELLO_FOTOVOLTAICO", FingerPrint.Value(), Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, dip, ecr.GUID, "", "", "", ecr.DataModifica)

                        LogWriter.Log.WriteMessage($"   upload PANNELLO Fotovoltaico: {ecr.DataModifica.ToLongDateString}, {ecr.ToString}", TraceEventType.Information)

                        countSync = countSync + 1
                    End If


                Next
                ' The connection is closed and cleared here, so the download and delete blocks
                ' each open their own and can test it afresh.
                cp.Dispose()

                If ((Not Conn Is Nothing)) Then Conn.Close()
                Conn = Nothing

                If (iDeleteID.Count > 0) Then


                    Conn = clHelperDBSqlCE.getConnection

                    ' A second request returns full elements for the queued ids; the lite list
                    ' only served to compare GUID, date and the Attivo flag.
                    Dim listaDownload() As Strumenti.it.logical.www4.ElementoCommunity = ws.Elementi_GetModificatiFromIDS(clWS.Crittografa(_login_user), clWS.Crittografa(login_password), iDeleteID.ToArray(), False)
                    Dim els1 As clPannelloFotovoltaico
                    For Each el As Strumenti.it.logical.www4.ElementoCommunity In listaDownload
                        els1 = New clPannelloFotovoltaico
                        ' Each downloaded element is read from its XML into a fresh object and
                        ' marked with Sync and Cloud before it is written.
                        ElementoCloud.FromXML(el.Elemento, els1)
                        els1.Sync = True
                        els1.Cloud = True

                        'scrivo il nuovo 
                        Dim r = els1.writeOnDB(Conn, True, True)


                        LogWriter.Log.WriteMessage($"   download PANNELLO_FOTOVOLTAICO: {els1.DataModifica.ToLongDateString}, {els1.ToString}", TraceEventType.Information)
                        countSync = countSync + 1

                    Next
                    Conn.Close()
                    Conn = Nothing

                End If
                ' Deletions run last, using the idDB values saved in iDeleteDB before those
                ' records were set to 0.
                If (iDeleteDB.Count > 0) Then


                    Conn = clHelperDBSqlCE.getConnection

                    For Each iddel As Integer In iDeleteDB
                        ' Removes the row by its id from the PannelliFotovoltaici table.
                        clHelperDBSqlCE.Elimina(Conn, "PannelliFotovoltaici", iddel)
                        LogWriter.Log.WriteMessage($"   elimino : {iddel.ToString}", TraceEventType.Information)
                        countSync = countSync + 1

                    Next
                    Conn.Close()
                    Conn = Nothing

                End If

                LogWriter.Log.WriteMessage($"End Sync PANNELLO_FOTOVOLTAICO: {""}", TraceEventType.Information)

            End If


            ' The last sync date is stored only when the list came back and no statement failed;
            ' otherwise it is left unchanged, so this period's changes are synced on a later run.
            If (Not lista Is Nothing) AndAlso Not errore Then
                ' Now is the local clock at the end of the run; the next run asks for changes made
                ' since this time.
                SetDataUltimaSincronizzazioneSqlCE(Now, "pannellifotovoltaici", countSync.ToString)
            End If
        End If

        ' Also reached after failures, because every error resumes; the count then includes the
        ' steps that ran before and after the failure.
        Return countSync

Gestione_Errore:
        errore = True
        Resume Next

    End Function


    ''' <summary>
    ''' Runs the same two-pass sync for the COMBUSTIBILE type, keyed by Id, with NomeCombustibile as
    ''' the name sent and logged. Every connection here comes from getConnectionWrite, and a
    ''' download whose write returns 0 is written a second time with Id cleared.
    ''' </summary>
    Public Shared Function Sincronizza_Combustibili() As Integer
        Dim errore As Boolean = False
        On Error GoTo Gestione_Errore


        Dim dig As DateTime = GetDataUltimaSincronizzazioneSqlCE("combustibili")
        Dim countSync As Integer
        Dim _login_user, login_password As String
        Dim market As Boolean = False
        Dim professione As String = ""
        Dim FormaLegale As String = ""
        Dim PartitaIvaCF As String = ""
        Dim ComuneIscrizioneAlbo As String = ""
        Dim Conn As SqlCeConnection = Nothing
        Abilitazione.Cloud_CaricaInfoLogin(_login_user, login_password, market, professione, FormaLegale, PartitaIvaCF, ComuneIscrizioneAlbo, "")

        If (_login_user <> "" AndAlso login_password <> "") Then

            Dim ws As New Strumenti.it.logical.www4.Service1

            'effettuo upload della ultima modifica
            Dim lista() As Strumenti.it.logical.www4.ElementoCommunityLite = ws.Elementi_GetModificati(clWS.Crittografa(_login_user), clWS.Crittografa(login_password), dig, "COMBUSTIBILE", market, True)
            If (Not lista Is Nothing) Then

                LogWriter.Log.WriteMessage($"Start Sync COMBUSTIBILI: {""}", TraceEventType.Information)
                Dim cp As New clCollezioneCombustibili

                cp.readFromDBFastLite(Nothing, dig)

                Dim iDeleteID As New List(Of Integer)
                Dim iDeleteDB As New List(Of Integer)
                Dim AlreadyDone As New List(Of String)

                Dim comb As clCombustibile
                Dim DeltaTimeS As Integer
                Dim GiniziSecondi As Integer = 1
                Dim dip As Boolean
                Dim xml As String

                For Each el As Strumenti.it.logical.www4.ElementoCommunityLite In lista
                    ' Only the GUID links a server element to a local fuel.
                    comb = cp.Find(el.GUID)


                    If ((Not comb Is Nothing)) Then

                        If (Not el.Attivo) Then
                            ' Inactive on the server: the local Id is queued for deletion and set
                            ' to 0 so the upload pass skips it.
                            iDeleteDB.Add(comb.Id)
                            comb.Id = 0
                        Else

                            AlreadyDone.Add(comb.GUID)

                            DeltaTimeS = Math.Abs(DateDiff(DateInterval.Second, el.DataModifica, comb.DataModifica))
                            If (DeltaTimeS > GiniziSecondi) Then
                                If (DateTime.Compare(comb.DataModifica, el.DataModifica) > 0) Then
                                    If (el.Attivo) Then
                                        ' A negative Id flags a newer local copy for upload with
                                        ' dip True.
                                        comb.Id = -comb.Id
                                    End If

                                Else
                                    If (DateTime.Compare(comb.DataModifica, el.DataModifica) < 0) Then

                                        If (el.Attivo) Then
                                            ' The server copy is newer, so its id is queued for
                                            ' download.
                                            iDeleteID.Add(el.id)
                                        End If

                                    Else
                                        comb.Id = 0 'uguali per datamodifica
                                    End If

                                End If
                            End If

                        End If


                    Else   'non trovato
                        If (el.Attivo) Then
                            iDeleteID.Add(el.id)
                        End If

                    End If


                Next

                'se è in lista da aggiornare senza DB id non c'è
                For Each comb In cp
                    ' Entries set to 0 above are skipped: deleted on the server or judged equal.
                    If (comb.Id = 0) Then Continue For
                    dip = comb.Id < 0
                    If (Not AlreadyDone.Contains(comb.GUID) OrElse dip) Then

                        If (Conn Is Nothing) Then Conn = clHelperDBSqlCE.getConnectionWrite

                        comb.Id = Math.Abs(comb.Id)
                        ' The fuel is reloaded in full by its restored Id through the shared write
                        ' connection.
                        comb.readFromDB(comb.Id, Conn)

                        xml = ElementoCloud.ToXML(comb)
                        ' The fuel is sent under its NomeCombustibile, with its GUID, DataModifica
                        ' and the dip flag.
                        ws.Elementi_AddNew(clWS.Crittografa(_login_user), clWS.Crittografa(login_password), comb.NomeCombustibile, comb.Note, xml, "SECRET", "COMBUSTIBILE", FingerPrint.Value(), Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, dip, comb.GUID, "", "", "", comb.DataModifica)

                        LogWriter.Log.WriteMessage($"   upload COMBUSTIBILE: {comb.DataModifica.ToLongDateString}, {comb.NomeCombustibile}", TraceEventType.Information)

                        countSync = countSync + 1
                    End If


                Next
                cp.Dispose()

                If ((Not Conn Is Nothing)) Then Conn.Close()
                Conn = Nothing

                If (iDeleteID.Count > 0) Then


                    Conn = clHelperDBSqlCE.getConnectionWrite

                    Dim listaDownload() As Strumenti.it.logical.www4.ElementoCommunity = ws.Elementi_GetModificatiFromIDS(clWS.Crittografa(_login_user), clWS.Crittografa(login_password), iDeleteID.ToArray(), False)
                    Dim comb1 As clCombustibile
                    For Each el As Strumenti.it.logical.www4.ElementoCommunity In listaDownload
                        comb1 = New clCombustibile
                        ElementoCloud.FromXML(el.Elemento, comb1)
                        comb1.Sync = True
                        comb1.Cloud = True

                        'scrivo il nuovo 
                        Dim r = comb1.writeOnDB(Conn, True, True)
                        ' A result of 0 from writeOnDB leads to a second write with Id 0 and the
                        ' second argument False, which the code comment describes as rewriting
                        ' under a new ID.
                        If (r = 0) Then
                            'cerco di riscriverlo da capo con un nuovo ID
                            comb1.Id = 0
                            comb1.writeOnDB(Conn, False, True)
                        End If

                        LogWriter.Log.WriteMessage($"   download COMBUSTIBILE: {comb1.DataModifica.ToLongDateString}, {comb1.NomeCombustibile}", TraceEventType.Information)
                        countSync = countSync + 1

                    Next
                    Conn.Close()
                    Conn = Nothing

                End If
                If (iDeleteDB.Count > 0) Then


                    Conn = clHelperDBSqlCE.getConnectionWrite

                    For Each iddel As Integer In iDeleteDB
                        ' Deletes by local Id from the Combustibile table, using ids saved before
                        ' they were zeroed.
                        clHelperDBSqlCE.Elimina(Conn, "Combustibile", iddel)
                        LogWriter.Log.WriteMessage($"   elimino : {iddel.ToString}", TraceEventType.Information)
                        countSync = countSync + 1

                    Next
                    Conn.Close()
                    Conn = Nothing

                End If

                LogWriter.Log.WriteMessage($"End Sync COMBUSTIBILI: {""}", TraceEventType.Information)

            End If


            If (Not lista Is Nothing) AndAlso Not errore Then
                ' The stored time is the next run's cut-off. It is written only when the list came
                ' back and no statement failed.
                SetDataUltimaSincronizzazioneSqlCE(Now, "combustibili", countSync.ToString)
            End If
        End If

        Return countSync

Gestione_Errore:
        errore = True
        Resume Next

    End Function
    ''' <summary>
    ''' Runs the same two-pass sync for the ANAGRAFICA type, keyed by ID and named by Nome. Reads
    ''' and writes go through RetrieveFromDbSqlce and WriteOnDBSqlce, which take no connection from
    ''' this method, so Conn is only opened for deletions.
    ''' </summary>
    Public Shared Function Sincronizza_Anagrafiche() As Integer
        Dim errore As Boolean = False
        On Error GoTo Gestione_Errore


        Dim dig As DateTime = GetDataUltimaSincronizzazioneSqlCE("anagrafiche")
        Dim countSync As Integer
        Dim _login_user, login_password As String
        Dim market As Boolean = False
        Dim professione As String = ""
        Dim FormaLegale As String = ""
        Dim PartitaIvaCF As String = ""
        Dim ComuneIscrizioneAlbo As String = ""
        Dim Conn As SqlCeConnection = Nothing

        Abilitazione.Cloud_CaricaInfoLogin(_login_user, login_password, market, professione, FormaLegale, PartitaIvaCF, ComuneIscrizioneAlbo, "")

        If (_login_user <> "" AndAlso login_password <> "") Then

            Dim ws As New Strumenti.it.logical.www4.Service1

            'effettuo upload della ultima modifica
            Dim lista() As Strumenti.it.logical.www4.ElementoCommunityLite = ws.Elementi_GetModificati(clWS.Crittografa(_login_user), clWS.Crittografa(login_password), dig, "ANAGRAFICA", market, True)
            If (Not lista Is Nothing) Then

                LogWriter.Log.WriteMessage($"Start Sync ANAGRAFICHE: {""}", TraceEventType.Information)
                Dim cp As New clCollezione_Anagrafica


                ' This collection's loader takes two more arguments, an empty string and False,
                ' besides the date.
                cp.readFromDBFastLite(Nothing, dig, "", False)

                Dim iDeleteID As New List(Of Integer)
                Dim iDeleteDB As New List(Of Integer)
                Dim AlreadyDone As New List(Of String)

                Dim els As clAnagrafica
                Dim DeltaTimeS As Integer
                Dim GiniziSecondi As Integer = 1
                Dim dip As Boolean
                Dim xml As String

                For Each el As Strumenti.it.logical.www4.ElementoCommunityLite In lista
                    els = cp.Find(el.GUID)


                    If ((Not els Is Nothing)) Then

                        If (Not el.Attivo) Then
                            ' Inactive on the server: the local ID is queued for deletion and
                            ' zeroed to block its upload.
                            iDeleteDB.Add(els.ID)
                            els.ID = 0
                        Else

                            AlreadyDone.Add(els.GUID)

                            DeltaTimeS = Math.Abs(DateDiff(DateInterval.Second, el.DataModifica, els.DataModifica))
                            If (DeltaTimeS > GiniziSecondi) Then
                                If (DateTime.Compare(els.DataModifica, el.DataModifica) > 0) Then
                                    If (el.Attivo) Then
                                        ' A negative ID flags the newer local copy for upload with
                                        ' dip True.
                                        els.ID = -els.ID
                                    End If

                                Else
                                    If (DateTime.Compare(els.DataModifica, el.DataModifica) < 0) Then

                                        If (el.Attivo) Then
                                            iDeleteID.Add(el.id)
                                        End If

                                    Else
                                        els.ID = 0 'uguali per datamodifica
                                    End If

                                End If
                            End If

                        End If


                    Else   'non trovato
                        If (el.Attivo) Then
                            iDeleteID.Add(el.id)
                        End If

                    End If


                Next

                'se è in lista da aggiornare senza DB id non c'è
                For Each comb As clAnagrafica In cp
                    If (comb.ID = 0) Then Continue For
                    dip = comb.ID < 0
                    If (Not AlreadyDone.Contains(comb.GUID) OrElse dip) Then


                        comb.ID = Math.Abs(comb.ID)
                        ' Reloads the full entry by its restored ID, with False as the second
                        ' argument.
                        comb.RetrieveFromDbSqlce(comb.ID, False)

                        xml = ElementoCloud.ToXML(comb)
                        ws.Elementi_AddNew(clWS.Crittografa(_login_user), clWS.Crittografa(login_password), comb.Nome, comb.Note, xml, "SECRET", "ANAGRAFICA", FingerPrint.Value(), Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, dip, comb.GUID, "", "", "", comb.DataModifica)

                        LogWriter.Log.WriteMessage($"   upload ANAGRAFICA: {comb.DataModifica.ToLongDateString}, {comb.Nome}", TraceEventType.Information)

                        countSync = countSync + 1
                    End If


                Next
                cp.Dispose()


                If (iDeleteID.Count > 0) Then


                    Dim listaDownload() As Strumenti.it.logical.www4.ElementoCommunity = ws.Elementi_GetModificatiFromIDS(clWS.Crittografa(_login_user), clWS.Crittografa(login_password), iDeleteID.ToArray(), False)
                    Dim comb1 As clAnagrafica
                    For Each el As Strumenti.it.logical.www4.ElementoCommunity In listaDownload
                        comb1 = New clAnagrafica
                        ElementoCloud.FromXML(el.Elemento, comb1)
                        comb1.Sync = True
                        comb1.Cloud = True

                        'scrivo il nuovo 
                        Dim r = comb1.WriteOnDBSqlce(Programma.Nome_db, True, True)
                        ' When the first write returns 0, ID is cleared and the entry is written
                        ' again with the last argument False.
                        If (r = 0) Then
                            'cerco di riscriverla from zero
                            comb1.ID = 0
                            comb1.WriteOnDBSqlce(Programma.Nome_db, True, False)
                        End If

                        LogWriter.Log.WriteMessage($"   download ANAGRAFICA: {comb1.DataModifica.ToLongDateString}, {comb1.Nome}", TraceEventType.Information)
                        countSync = countSync + 1

                    Next


                End If
                If (iDeleteDB.Count > 0) Then


                    Conn = clHelperDBSqlCE.getConnection

                    For Each iddel As Integer In iDeleteDB
                        ' Deletes by local ID from the Anagrafica table.
                        clHelperDBSqlCE.Elimina(Conn, "Anagrafica", iddel)
                        LogWriter.Log.WriteMessage($"   elimino : {iddel.ToString}", TraceEventType.Information)
                        countSync = countSync + 1

                    Next
                    Conn.Close()
                    Conn = Nothing

                End If

                LogWriter.Log.WriteMessage($"End Sync Anagrafiche: {""}", TraceEventType.Information)

            End If

            If (Not lista Is Nothing) AndAlso Not errore Then
                ' The sync time is stored only when the list came back and no statement failed.
                SetDataUltimaSincronizzazioneSqlCE(Now, "anagrafiche", countSync.ToString)
            End If
        End If

        Return countSync

Gestione_Errore:
        errore = True
        Resume Next

    End Function

    ''' <summary>
    ''' Returns the newest Data stored under the given key, or the default set on r when no row
    ''' exists or the read fails; errors are logged, not thrown.
    ''' </summary>
    Public Shared Function GetDataUltimaSincronizzazioneSqlCE(ByVal tabella As String) As DateTime
        Dim r As New DateTime(2020, 02, 20)

        Dim conn1 As SqlCeConnection = clHelperDBSqlCE.getConnection
        Using com As SqlCeCommand = conn1.CreateCommand
            Try
                com.CommandText = "SELECT Data FROM Sincronizzazione WHERE Tabella=@_c1 ORDER BY Data DESC"
                com.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = tabella
                ' SingleRow together with ORDER BY Data DESC yields the latest row if the key has
                ' several.
                Dim rd As SqlCeDataReader = com.ExecuteReader(CommandBehavior.SingleRow)

                If (rd.Read) Then
                    ' If the read or conversion throws, the Catch logs it and r keeps its default.
                    r = CDate(rd.Item("data"))
                End If
                rd.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                ' The connection from getConnection is closed whether or not the query worked; r
                ' is returned after that.
                conn1.Close()
            End Try

            Return r

        End Using
    End Function

    ''' <summary>
    ''' Writes the date and note for a key as an upsert: it counts existing rows, then inserts or
    ''' updates. Failures are logged and swallowed, so the caller cannot tell whether the date was
    ''' saved.
    ''' </summary>
    Public Shared Sub SetDataUltimaSincronizzazioneSqlCE(ByVal data As DateTime, ByVal tabella As String, ByVal commento As String)

        Dim conn1 As SqlCeConnection = clHelperDBSqlCE.getConnection
        Using com As SqlCeCommand = conn1.CreateCommand
            Try
                com.CommandText = "SELECT count(Data) FROM Sincronizzazione WHERE Tabella=@_c1"
                com.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = tabella

                Dim res As Integer = CInt(com.ExecuteScalar)
                Dim comSet As SqlCeCommand = conn1.CreateCommand
                ' A count of 0 means the key has no row yet, so a new one is inserted.
                If (res = 0) Then
                    comSet.CommandText = "INSERT INTO Sincronizzazione (Data,tabella,note) VALUES (@c1,@c2,@c3)"
                Else
                    ' The update matches every row with this key, so any duplicate rows all
                    ' receive the same date and note.
                    comSet.CommandText = "UPDATE Sincronizzazione SET Data=@c1,note=@c3 WHERE tabella=@c2"
                End If
                comSet.Parameters.Add(New SqlCeParameter("@c1", SqlDbType.DateTime)).Value = data
                comSet.Parameters.Add(New SqlCeParameter("@c2", SqlDbType.NVarChar)).Value = tabella
                comSet.Parameters.Add(New SqlCeParameter("@c3", SqlDbType.NVarChar)).Value = commento
                comSet.ExecuteNonQuery()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                conn1.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Reads the newest Data for a key like the SqlCE variant, but opens its own connection on
    ''' Programma.Nome_db through ApriConnessione. On Error Resume Next skips any failing step, so a
    ''' failed read returns the default set on r.
    ''' </summary>
    Public Shared Function GetDataUltimaSincronizzazione(ByVal tabella As String) As DateTime

        On Error Resume Next

        Dim conn1 As SqlCeConnection
        clHelperDBSqlCE.ApriConnessione(conn1, Programma.Nome_db, False)

        Dim r As New DateTime(2020, 02, 20)
        Using com As SqlCeCommand = conn1.CreateCommand
            com.CommandText = "SELECT Data FROM Sincronizzazione WHERE Tabella=@tabella ORDER BY Data DESC"
            com.Parameters.Add("@tabella", tabella)
            Dim rd As SqlCeDataReader = com.ExecuteReader(CommandBehavior.SingleRow)

            ' The reader is checked for Nothing, since under Resume Next a failed ExecuteReader
            ' leaves rd unset.
            If (Not rd Is Nothing) Then
                If (rd.Read) Then
                    r = CDate(rd.Item("data"))
                End If
                rd.Close()
            End If
        End Using
        ' ChiudiDB closes the connection opened by ApriConnessione, which was called with False
        ' here and True in the writer.
        clHelperDBSqlCE.ChiudiDB(conn1)
        Return r

    End Function


    Public Shared Sub SetDataUltimaSincronizzazione(ByVal data As DateTime, ByVal tabella As String, ByVal commento As String)

        On Error Resume Next

        Dim conn1 As SqlCeConnection
        clHelperDBSqlCE.ApriConnessione(conn1, Programma.Nome_db, True)

        Using com As SqlCeCommand = conn1.CreateCommand
            com.CommandText = "SELECT * FROM Sincronizzazione WHERE tabella=@tabella"
            com.Parameters.Add("@tabella", tabella)
            Dim rd As SqlCeDataReader = com.ExecuteReader(CommandBehavior.SingleRow)

            ' No row for the key means insert, otherwise update; @commento and @data are added
            ' only after the text is chosen, since both statements use them.
            If (Not rd.Read) Then
                com.CommandText = "INSERT INTO Sincronizzazione (tabella,data,note) VALUES (@tabella,@data,@commento)"
            Else
                com.CommandText = "UPDATE Sincronizzazione SET data=@data, note=@commento WHERE Tabella=@tabella"
            End If
            com.Parameters.Add("@commento", commento)
            com.Parameters.Add("@data", data)
            com.ExecuteNonQuery()
        End Using
        clHelperDBSqlCE.ChiudiDB(conn1)

    End Sub

#End Region

End Class
