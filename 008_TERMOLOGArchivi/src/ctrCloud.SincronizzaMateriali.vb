' Keeps three kinds of archive elements (materials, opaque elements and thermal bridges) in step
' between the local SQL Server CE database and the remote web service, with one shared function
' per kind. Each function reads its own last-sync date and loads the cloud login, then asks the
' service for the elements changed since that date and loads the local ones for the same date. It
' matches them by GUID. A remote deactivation queues a local delete, the newer side wins when
' modification times differ by more than one second, and elements changed only locally are
' uploaded. Uploads run first, then downloads and deletions each on their own connection, and the
' sync date advances only when the remote list arrived and no statement raised an error.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.SuperGrid
Imports TERMOLOG.Archivi.Cloud
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti.it.logical.www4
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports WebServiceRalvaLin

Partial Public Class ctrCloud
    Inherits UserControl

#Region "Sincronizzazione Materiali"
    ''' <summary>
    ''' The result is the function's own name used as a counter: it starts at 0 and grows by one per
    ''' upload, download and local deletion, so it stays 0 when no login is stored or nothing
    ''' differs.
    ''' </summary>
    Public Shared Function Sincronizza_Materiali() As Integer 'integer
        Dim erroreSync As Boolean = False
        ' Any runtime error jumps to GestioneErrore, which sets erroreSync and resumes at the
        ' statement after the failing one, so one failed upload or write does not stop the rest;
        ' the flag only keeps the sync date from moving, so the next run asks again from the old
        ' date.
        On Error GoTo GestioneErrore

        Dim username As String
        Dim password As String
        ' The key "materiali" selects this kind's own timestamp and is the same key written back
        ' at the end, so the two must stay equal.
        Dim dataUltimaSincronizzazione As DateTime = GetDataUltimaSincronizzazione("materiali")

        Dim inizializzato As Boolean = False

        'recupero il nomeutente e la password
        Abilitazione.Cloud_CaricaInfoLogin(username, password, inizializzato, "", "", "", "", "")

        ' In VB an unset string compares equal to "", so when no login was loaded nothing is
        ' contacted and 0 is returned.
        If username <> "" AndAlso password <> "" Then
            'creo il web service
            Dim wsclass As New Strumenti.it.logical.www4.Service1

            'carico gli elementi modificati
            Dim ElementiRemoto As Strumenti.it.logical.www4.ElementoCommunityLite() = wsclass.Elementi_GetModificati(clWS.Crittografa(username), clWS.Crittografa(password), dataUltimaSincronizzazione, "MATERIALE", True, True)


            ' If the service call raised an error, the handler resumed past it and ElementiRemoto
            ' is still Nothing, so this block is skipped.
            If ElementiRemoto IsNot Nothing Then

                Strumenti.LogWriter.Log.WriteMessage($"Start Sync MATERIALI: {""}", TraceEventType.Information)
                Dim Collezione As New Elementi.clCollezioneMateriali
                Dim nomeDB As String = Strumenti.Programma.Nome_db

                ' The local collection is loaded with the same date as the remote query; a local
                ' element not loaded here is never found by Find and counts as absent locally.
                Collezione.RetrieveFromDBFastLite(nomeDB, True, dataUltimaSincronizzazione, True, "")

                ' idDaScaricare holds remote ids to fetch in full, idDaEliminare holds local row
                ' ids to delete, and GuidLocali holds the GUIDs matched on both sides.
                Dim idDaScaricare As New List(Of Integer)
                Dim idDaEliminare As New List(Of Integer)
                Dim GuidLocali As New List(Of String)
                ' ss is the tolerance in seconds; local 10:00:01 against remote 10:00:00 gives
                ' diff 1, which is not greater than ss, so the two copies count as equal.
                Dim ss = 1

                For Each item In ElementiRemoto
                    ' Find returns Nothing when no loaded local element carries this GUID.
                    Dim f As Materiale = Collezione.Find(item.GUID)
                    If f IsNot Nothing Then

                        If item.Attivo = False Then 'elemento eliminato
                            ' The real local id is queued before it is zeroed, so the delete gets
                            ' the right row while the upload pass skips this element.
                            idDaEliminare.Add(f.Id)
                            f.Id = 0
                            Continue For
                        End If

                        ' A GUID listed here keeps the element out of the upload pass unless its
                        ' id is made negative below.
                        GuidLocali.Add(f.GUID)

                        'diff date
                        Dim diff As Integer = Math.Abs(DateDiff(DateInterval.Second, item.DataModifica, f.dataModifica))

                        ' Worked example: local Id 42 changed at 10:00:05 and remote at 10:00:00
                        ' gives diff 5, so the local copy is newer and the id becomes -42.
                        If diff > ss Then
                            'elemento locale piu aggiornato di quello remoto
                            If f.dataModifica > item.DataModifica Then
                                'quale tengo vince il piu recente
                                If item.Attivo Then
                                    f.Id = -f.Id 'Messo l'id come negativo cosi lo gestisco dopo
                                End If
                            ElseIf f.dataModifica < item.DataModifica Then
                                If item.Attivo Then
                                    ' The local copy keeps its positive id and its GUID is already
                                    ' in GuidLocali, so the upload pass leaves it and only the
                                    ' remote version is fetched.
                                    idDaScaricare.Add(item.id)
                                End If
                            End If
                            'elementi uguali 
                        Else
                            ' An id of 0 marks elements that need no action in the upload pass.
                            f.Id = 0
                        End If

                    Else 'elemento da scaricare

                        If item.Attivo Then
                            ' Active remote elements with no local match are fetched; inactive
                            ' ones with no local copy are ignored.
                            idDaScaricare.Add(item.id)
                        End If

                    End If
                Next

                'ricerca dei da aggiornare
                For Each Item As Elementi.Materiale In Collezione
                    ' Zero ids were settled in the first loop: equal copies or elements queued for
                    ' deletion.
                    If Item.Id = 0 Then Continue For
                    'elemento eliminato
                    Dim elementoDaEliminare As Boolean = Item.Id < 0

                    ' An element is uploaded when no remote element matched its GUID, meaning it
                    ' changed only locally, or when its id was negated because the local copy is
                    ' newer; elementoDaEliminare is True only in the second case and goes to
                    ' Elementi_AddNew.
                    If Not GuidLocali.Contains(Item.GUID) OrElse elementoDaEliminare Then
                        ' The sign is removed before the reload, so -42 becomes 42 again and
                        ' RetrieveFromId looks up the real row.
                        Item.Id = Math.Abs(Item.Id)
                        Item.RetrieveFromId(nomeDB, Item.Id, False)
                        ' The reloaded element is serialised with ElementoCloud.ToXML, and its
                        ' GUID and dataModifica are passed alongside the XML.
                        Dim xml As String = ElementoCloud.ToXML(Item)

                        wsclass.Elementi_AddNew(clWS.Crittografa(username), clWS.Crittografa(password), Item.Nome, Item.Note, xml, "SECRET", "MATERIALE", Strumenti.FingerPrint.Value(), Strumenti.Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, elementoDaEliminare, Item.GUID, "", "", "", Item.dataModifica)
                        Strumenti.LogWriter.Log.WriteMessage($"   upload MATERIALE: {Item.dataModifica.ToLongDateString}, {Item.Nome}", TraceEventType.Information)
                        Sincronizza_Materiali += 1
                    End If

                Next

                ' Downloads come after all uploads and share one connection across every writeOnDB
                ' call; the connection is closed after the loop.
                If idDaScaricare.Count > 0 Then
                    Dim conn As SqlCeConnection
                    clHelperDBSqlCE.ApriConnessione(conn, Strumenti.Programma.Nome_db, True)

                    ' All queued ids are requested in a single call, which returns the full
                    ' elements rather than the lite ones.
                    Dim elementiScaricati As Strumenti.it.logical.www4.ElementoCommunity() = wsclass.Elementi_GetModificatiFromIDS(clWS.Crittografa(username), clWS.Crittografa(password), idDaScaricare.ToArray, False)

                    For Each item In elementiScaricati
                        Dim scaricato As New Materiale
                        ' Each XML payload fills a new Materiale, which is then marked Sync and
                        ' Cloud before it is written with the shared connection.
                        ElementoCloud.FromXML(item.Elemento, scaricato)
                        scaricato.Sync = True
                        scaricato.Cloud = True

                        'do informazioni derivate
                        scaricato.writeOnDB(nomeDB, True, True, conn)
                        Strumenti.LogWriter.Log.WriteMessage($"   download MATERIALE: {scaricato.dataModifica.ToLongDateString}, {scaricato.Nome}", TraceEventType.Information)
                        Sincronizza_Materiali += 1
                    Next

                    clHelperDBSqlCE.ChiudiDB(conn)
                End If

                'elimino quelli locali
                If idDaEliminare.Count > 0 Then
                    ' Deletions get their own connection, opened only when something is queued,
                    ' and each Elimina call adds one to the result.
                    Dim conn As SqlCeConnection
                    clHelperDBSqlCE.ApriConnessione(conn, Strumenti.Programma.Nome_db, True)

                    For Each ide As Integer In idDaEliminare
                        clCollezioneMateriali.Elimina("", ide, conn)
                        Strumenti.LogWriter.Log.WriteMessage($"   elimino : {ide.ToString}", TraceEventType.Information)
                        Sincronizza_Materiali += 1
                    Next

                    clHelperDBSqlCE.ChiudiDB(conn)
                End If

                Strumenti.LogWriter.Log.WriteMessage($"End Sync MATERIALI: {""}", TraceEventType.Information)

            End If

            ' The sync time moves to Now only when the remote list came back and no statement
            ' failed.
            If ElementiRemoto IsNot Nothing AndAlso Not erroreSync Then
                ' The count is stored as text together with the new time under the same key.
                SetDataUltimaSincronizzazione(Now, "materiali", Sincronizza_Materiali.ToString)
            End If
        End If
        Exit Function
GestioneErrore:
        ' No state is rolled back here; work done before the error stays in the database and on
        ' the service.
        erroreSync = True
        Resume Next
    End Function
#End Region

#Region "Sincronizzazione Opache"
    ''' <summary>
    ''' Follows the same steps as Sincronizza_Materiali under the "opache" key and the "Opaca" type,
    ''' and adds special handling when writing downloads.
    ''' </summary>
    Public Shared Function Sincronizza_Opache() As Integer 'integer
        Dim erroreSync As Boolean = False
        ' Errors are handled as in the materials sync: they set the flag, resume at the next
        ' statement, and keep the sync date from advancing.
        On Error GoTo GestioneErrore

        Dim username As String
        Dim password As String
        Dim dataUltimaSincronizzazione As DateTime = GetDataUltimaSincronizzazione("opache")

        Dim inizializzato As Boolean = False

        'recupero il nomeutente e la password
        Abilitazione.Cloud_CaricaInfoLogin(username, password, inizializzato, "", "", "", "", "")

        If username <> "" AndAlso password <> "" Then
            'creo il web service
            Dim wsclass As New Strumenti.it.logical.www4.Service1

            'carico gli elementi modificati
            Dim ElementiRemoto As Strumenti.it.logical.www4.ElementoCommunityLite() = wsclass.Elementi_GetModificati(clWS.Crittografa(username), clWS.Crittografa(password), dataUltimaSincronizzazione, "Opaca", True, True)

            ' A downloaded element whose id, read from its XML, appears in this list is written
            ' with the third writeOnDB argument False instead of True.
            Dim codiciOpacheBase As New List(Of Integer)({1383, 1369, 1290, 1273, 1267, 1253, 1232, 1228, 1227, 1226, 1225, 1220, 1132, 1131, 1129, 1128, 1127, 989, 923, 922, 921, 920, 919, 918, 917, 916, 459, 458, 457, 456, 455, 454, 453, 286, 285, 284, 283, 282, 281, 280, 279, 278, 277, 276, 275, 274, 273, 272, 271, 270, 269, 268, 267, 266, 265, 243, 242, 241, 240, 239, 238, 237, 236, 235, 234, 233, 232, 231, 230, 229, 228, 227, 226, 225, 195, 132, 120, 85, 82, 78})

            If ElementiRemoto IsNot Nothing Then

                Strumenti.LogWriter.Log.WriteMessage($"Start Sync OPACHE:  {""}", TraceEventType.Information)
                Dim Collezione As New Elementi.clCollezioneOpache
                Dim nomedb As String = Strumenti.Programma.Nome_db

                ' Loaded with the same date as the remote query, so a local element outside that
                ' load is treated as missing and an active remote copy is downloaded.
                Collezione.RetrieveFromDBFastLite(nomedb, True, dataUltimaSincronizzazione, True)

                Dim idDaScaricare As New List(Of Integer)
                Dim idDaEliminare As New List(Of Integer)
                Dim GuidLocali As New List(Of String)
                Dim ss = 1

                For Each item In ElementiRemoto
                    Dim f As Opaca = Collezione.Find(item.GUID)
                    If f IsNot Nothing Then

                        If item.Attivo = False Then 'elemento eliminato
                            idDaEliminare.Add(f.Id)
                            ' The id is queued before zeroing, so the later Elimina receives the
                            ' real row id.
                            f.Id = 0
                            Continue For
                        End If

                        GuidLocali.Add(f.GUID)

                        'diff date
                        Dim diff As Integer = Math.Abs(DateDiff(DateInterval.Second, item.DataModifica, f.DataModifica))

                        ' The same one-second tolerance applies: only a gap of two seconds or more
                        ' picks a winner.
                        If diff > ss Then
                            'elemento locale piu aggiornato di quello remoto
                            If f.DataModifica > item.DataModifica Then
                                'quale tengo vince il piu recente
                                If item.Attivo Then
                                    ' The negative id sends this element to the upload pass with
                                    ' elementoDaEliminare True.
                                    f.Id = -f.Id 'Messo l'id come negativo cosi lo gestisco dopo
                                End If
                            ElseIf f.DataModifica < item.DataModifica Then
                                If item.Attivo Then
                                    idDaScaricare.Add(item.id)
                                End If
                            End If
                            'elementi uguali 
                        Else
                            f.Id = 0
                        End If

                    Else 'elemento da scaricare

                        If item.Attivo Then
                            idDaScaricare.Add(item.id)
                        End If

                    End If
                Next

                'ricerca dei da aggiornare
                For Each Item As Elementi.Opaca In Collezione
                    If Item.Id = 0 Then Continue For
                    'elemento eliminato
                    Dim elementoDaEliminare As Boolean = Item.Id < 0

                    ' Uploaded when changed only locally, or when negated above because the local
                    ' copy is newer.
                    If Not GuidLocali.Contains(Item.GUID) OrElse elementoDaEliminare Then
                        Item.Id = Math.Abs(Item.Id)
                        ' Unlike the materials sync, RetrieveFromId is called here with True and
                        ' Nothing.
                        Item.RetrieveFromId(nomedb, Item.Id, True, Nothing)
                        Dim xml As String = ElementoCloud.ToXML(Item)

                        wsclass.Elementi_AddNew(clWS.Crittografa(username), clWS.Crittografa(password), Item.Nome, Item.Note, xml, "SECRET", "Opaca", Strumenti.FingerPrint.Value(), Strumenti.Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, elementoDaEliminare, Item.GUID, "", "", "", Item.DataModifica)
                        Strumenti.LogWriter.Log.WriteMessage($"   upload OPACA: {Item.DataModifica.ToLongDateString}, {Item.Nome}", TraceEventType.Information)
                        Sincronizza_Opache += 1
                    End If

                Next

                If idDaScaricare.Count > 0 Then
                    Dim conn As SqlCeConnection
                    clHelperDBSqlCE.ApriConnessione(conn, Strumenti.Programma.Nome_db, True)

                    ' One call returns the full elements for every queued id.
                    Dim elementiScaricati As Strumenti.it.logical.www4.ElementoCommunity() = wsclass.Elementi_GetModificatiFromIDS(clWS.Crittografa(username), clWS.Crittografa(password), idDaScaricare.ToArray, False)

                    For Each item In elementiScaricati
                        Dim scaricato As New Opaca
                        ElementoCloud.FromXML(item.Elemento, scaricato)
                        scaricato.Sync = True
                        scaricato.Cloud = True

                        'do informazioni derivate
                        If codiciOpacheBase.Contains(scaricato.Id) Then
                            scaricato.writeOnDB(nomedb, True, False, True, conn)
                        Else
                            scaricato.writeOnDB(nomedb, True, True, True, conn)
                        End If

                        ' After the write, any file at the path getNomeImmagine returns is
                        ' deleted, so no file from before this download stays at that path.
                        If File.Exists(scaricato.getNomeImmagine) Then
                            File.Delete(scaricato.getNomeImmagine)
                        End If
                        Sincronizza_Opache += 1
                        Strumenti.LogWriter.Log.WriteMessage($"   download OPACA: {scaricato.DataModifica.ToLongDateString}, {scaricato.Nome}", TraceEventType.Information)
                    Next

                    ' The download connection is closed only after every element has been written.
                    clHelperDBSqlCE.ChiudiDB(conn)
                End If

                'elimino quelli locali
                If idDaEliminare.Count > 0 Then
                    Dim conn As SqlCeConnection
                    clHelperDBSqlCE.ApriConnessione(conn, Strumenti.Programma.Nome_db, True)

                    For Each ide As Integer In idDaEliminare
                        ' Each queued local id is removed through the shared deletion connection.
                        clCollezioneOpache.Elimina("", ide, conn)
                        Strumenti.LogWriter.Log.WriteMessage($"   elimino : {ide.ToString}", TraceEventType.Information)
                        Sincronizza_Opache += 1
                    Next

                    clHelperDBSqlCE.ChiudiDB(conn)
                End If

                Strumenti.LogWriter.Log.WriteMessage($"End Sync OPACHE: {""}", TraceEventType.Information)

            End If

            ' The date advances only when the remote list arrived and erroreSync was never set
            ' during this run.
            If ElementiRemoto IsNot Nothing AndAlso Not erroreSync Then
                SetDataUltimaSincronizzazione(Now, "opache", Sincronizza_Opache.ToString)
            End If

        End If

        Exit Function
GestioneErrore:
        erroreSync = True
        Resume Next
    End Function
#End Region

#Region "Sincronizza Ponti Termici"
    ''' <summary>
    ''' Follows the same steps under the "pontitermici" key and the "PONTETERMICO" type, with a few
    ''' differences in matching, writing and deleting.
    ''' </summary>
    Public Shared Function Sincronizza_PontiTermici() As Integer 'integer
        Dim erroreSync As Boolean = False
        On Error GoTo GestioneErrore

        Dim username As String
        Dim password As String
        Dim dataUltimaSincronizzazione As DateTime = GetDataUltimaSincronizzazione("pontitermici")
        Dim inizializzato As Boolean = False

        'recupero il nomeutente e la password
        Abilitazione.Cloud_CaricaInfoLogin(username, password, inizializzato, "", "", "", "", "")

        If username <> "" AndAlso password <> "" Then
            'creo il web service
            Dim wsclass As New Strumenti.it.logical.www4.Service1
            'carico gli elementi modificati
            Dim ElementiRemoto As Strumenti.it.logical.www4.ElementoCommunityLite() = wsclass.Elementi_GetModificati(clWS.Crittografa(username), clWS.Crittografa(password), dataUltimaSincronizzazione, "PONTETERMICO", True, True)

            ' A downloaded bridge whose XML id is in this list is written with the second
            ' writeOnDB argument False instead of True.
            Dim codiciPonteBase As New List(Of Integer)({14, 41, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64, 65, 66, 67, 68, 69, 70, 71, 72, 73, 74, 75, 76, 77, 78, 79, 80, 81, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91, 92, 93, 94, 95, 96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, 108, 109, 110, 111, 112, 113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 155, 192, 193, 194, 195, 196, 197, 198, 199, 200, 201, 202, 203, 204, 205, 206, 207, 208, 209, 210, 211, 212, 213, 214, 215, 216, 217, 218, 219, 222, 223, 224})

            If ElementiRemoto IsNot Nothing Then

                Strumenti.LogWriter.Log.WriteMessage($"Start Sync PONTITERMICI: {""}", TraceEventType.Information)
                Dim idDaEliminare As New List(Of Integer)
                Dim Collezione As New Elementi.clCollezionePontiTermici
                Dim nomeDB As String = Strumenti.Programma.Nome_db

                ' The collection is loaded with RetrieveFromDBFastLite_Generale, which takes an
                ' extra False argument and the same date as the remote query.
                Collezione.RetrieveFromDBFastLite_Generale(nomeDB, True, dataUltimaSincronizzazione, True, False)

                Dim idDaScaricare As New List(Of Integer)
                Dim GuidLocali2 As New List(Of String)
                Dim ss = 1

                For Each item In ElementiRemoto
                    Dim f As Elementi.PonteTermico = Collezione.Find(item.GUID)
                    If Not f Is Nothing Then
                        'elemento eliminato in remoto
                        If item.Attivo = False Then
                            ' The real id is queued before it is zeroed, as in the other two
                            ' syncs.
                            idDaEliminare.Add(f.Id)
                            f.Id = 0
                            Continue For
                        End If

                        GuidLocali2.Add(f.GUID)

                        'diff date
                        Dim diff As Integer = Math.Abs(DateDiff(DateInterval.Second, item.DataModifica, f.DataModifica))

                        ' A newer local copy is negated here with no Attivo check; inactive remote
                        ' items have already left the loop above.
                        If diff > ss Then
                            'elemento locale piu aggiornato di quello remoto
                            If f.DataModifica > item.DataModifica Then
                                'quale tengo vince il piu recente
                                f.Id = -f.Id
                            ElseIf f.DataModifica < item.DataModifica Then
                                idDaScaricare.Add(item.id)
                                ' The positive id was added to the list first, so negating the
                                ' lite item afterwards does not change which ids are requested.
                                item.id = -item.id
                            End If

                            'elementi uguali 
                        Else

                            f.Id = 0
                        End If

                    Else 'elemento da scaricare

                        ' An inactive remote bridge with no local copy is skipped.
                        If Not item.Attivo Then Continue For

                        idDaScaricare.Add(item.id)

                    End If
                Next

                'ricerca dei da aggiornare
                For Each Item As Elementi.PonteTermico In Collezione
                    If Item.Id = 0 Then Continue For
                    'elemento eliminato
                    Dim elementoDaEliminare As Boolean = Item.Id < 0

                    ' A bridge is uploaded when its GUID was not matched on both sides or when its
                    ' id was negated above.
                    If Not GuidLocali2.Contains(Item.GUID) OrElse elementoDaEliminare Then
                        Item.Id = Math.Abs(Item.Id)
                        ' The sign is cleared before reloading, so RetrieveFromId receives the
                        ' stored row id.
                        Item.RetrieveFromId(nomeDB, Item.Id, False, Nothing)
                        Dim xml As String = ElementoCloud.ToXML(Item)

                        wsclass.Elementi_AddNew(clWS.Crittografa(username), clWS.Crittografa(password), Item.Nome, Item.Note, xml, "SECRET", "PONTETERMICO", Strumenti.FingerPrint.Value(), Strumenti.Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, elementoDaEliminare, Item.GUID, "", "", "", Item.dataModifica)
                        Strumenti.LogWriter.Log.WriteMessage($"   upload PONTETERMICO: {Item.dataModifica.ToLongDateString}, {Item.Nome}", TraceEventType.Information)
                        Sincronizza_PontiTermici += 1
                    End If

                Next


                'carico quelli da scaricare
                If idDaScaricare.Count > 0 Then
                    Dim conn As SqlCeConnection
                    clHelperDBSqlCE.ApriConnessione(conn, Strumenti.Programma.Nome_db, True)

                    Dim elementiScaricati As Strumenti.it.logical.www4.ElementoCommunity() = wsclass.Elementi_GetModificatiFromIDS(clWS.Crittografa(username), clWS.Crittografa(password), idDaScaricare.ToArray, False)

                    For Each item In elementiScaricati
                        Dim scaricato As New PonteTermico
                        ElementoCloud.FromXML(item.Elemento, scaricato)
                        'effettuare controlli su codice gia esistente come built-in
                        scaricato.Sync = True
                        scaricato.Cloud = True

                        ' The id comes from the downloaded XML and is checked against
                        ' codiciPonteBase.
                        If codiciPonteBase.Contains(scaricato.Id) Then
                            scaricato.writeOnDB(nomeDB, False, 0, False, conn)
                        Else
                            scaricato.writeOnDB(nomeDB, True, 0, False, conn)
                        End If

                        ' Any file at the getNomeImmagine path is removed after writing, as in the
                        ' opaque-element sync.
                        If File.Exists(scaricato.getNomeImmagine) Then
                            File.Delete(scaricato.getNomeImmagine)
                        End If

                        Strumenti.LogWriter.Log.WriteMessage($"   download PonteTermico: {scaricato.dataModifica.ToLongDateString}, {scaricato.Nome}", TraceEventType.Information)
                        Sincronizza_PontiTermici += 1
                    Next

                    clHelperDBSqlCE.ChiudiDB(conn)
                End If

                'elimino quelli locali
                If idDaEliminare.Count > 0 Then
                    Dim conn As SqlCeConnection
                    clHelperDBSqlCE.ApriConnessione(conn, Strumenti.Programma.Nome_db, True)

                    For Each ide As Integer In idDaEliminare
                        ' Elimina here takes an extra True argument before the connection.
                        clCollezionePontiTermici.Elimina("", ide, True, conn)
                        Strumenti.LogWriter.Log.WriteMessage($"   elimino : {ide.ToString}", TraceEventType.Information)
                        Sincronizza_PontiTermici += 1
                    Next

                    clHelperDBSqlCE.ChiudiDB(conn)
                End If

                Strumenti.LogWriter.Log.WriteMessage($"End Sync PONTITERMICI: {""}", TraceEventType.Information)
            End If

            If ElementiRemoto IsNot Nothing AndAlso Not erroreSync Then
                ' The returned count, uploads plus downloads plus deletions, is saved as text with
                ' the new time.
                SetDataUltimaSincronizzazione(Now, "pontitermici", Sincronizza_PontiTermici.ToString)
            End If

        End If

        Exit Function
GestioneErrore:
        erroreSync = True
        Resume Next
    End Function
#End Region

End Class
