' Keeps the local SQL Server CE archive of precalculated opaque elements and of window elements in
' step with a cloud web service, shares single elements to that service through a dialog, and
' loads one page of cloud elements in the background for this control. Each sync compares, by
' GUID, the server's list of elements changed since the last recorded sync date with the local
' collection. It then uploads local elements that are newer or unknown to the server, downloads
' those newer or missing locally, deletes local ones the server reports inactive, and stores a new
' sync date. The sharing path checks the subscription and asks the server whether the GUID exists
' and may be re-shared. It then hands off to the new or update routine, both of which fill the
' same form with the user's groups. The page loader reads a pipe-separated argument, fills shared
' fields with the page and the group lists, rewrites each element's path, and marshals a button
' update back to the UI thread.
Imports Jayrock.Json
Imports Newtonsoft.Json
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

Partial Public Class ctrCloud
    Inherits System.Windows.Forms.UserControl
    ''' <summary>Where a page of elements is searched: the user's own or all.</summary>
    Private Enum CercaIn
        ''' <summary>
        ''' MIEI has value 0 and TUTTI 1; BackgroundWorker3_DoWork compares the third pipe-separated
        ''' field of its argument against these values.
        ''' </summary>
        MIEI
        TUTTI
    End Enum

#Region "persistenza"
#Region "concrete"


#End Region

#End Region

#Region "sincronizzazione"
    ''' <summary>
    ''' Two-way sync of precalculated opaque elements with the cloud, returning the number of
    ''' uploads, downloads and deletions done. With On Error GoTo and Resume Next, a failing
    ''' statement sets errore and execution goes on at the next statement, so one failed call does
    ''' not stop the run. It only keeps the sync date from advancing, so the same window of changes
    ''' is fetched again on the next run.
    ''' </summary>
    Public Shared Function Sincronizza_Precalcolate() As Integer
        Dim errore As Boolean = False
        On Error GoTo Gestione_Errore
        Dim pUserName As String
        Dim pPassword As String
        ' Lower bound for both the server query and the local load, stored under the key
        ' "precalcolate".
        Dim pDataUltimaSincronizzazione As Date = GetDataUltimaSincronizzazione("precalcolate")
        Dim conta As Integer

        Dim percorso_originale As Boolean = False
        Dim servizio As String = ""
        Dim testo_search As String = ""
        Dim tipo As String = ""
        Dim guid_gruppo As String = ""

        ' Only the user name and password are used afterwards; if either is empty the method skips
        ' all work and returns 0.
        Abilitazione.Cloud_CaricaInfoLogin(pUserName, pPassword, percorso_originale, servizio, testo_search, tipo, guid_gruppo, "")

        If pUserName <> "" AndAlso pPassword <> "" Then
            ' Downloaded elements whose Id is in this list are written with False as writeOnDB's
            ' second argument; all others are written with True.
            Dim elenco_da_escludere As New List(Of Integer)({425, 426, 418, 419, 420, 421, 422, 423, 424, 414, 415, 416, 417, 375, 373, 374, 378, 376, 377, 381, 384, 379, 382, 380, 383, 387, 390, 385, 388, 386, 389, 393, 396, 391, 394, 392, 395, 399, 402, 397, 400, 398, 401, 405, 403, 404, 408, 406, 407, 262, 263, 264, 261, 280, 281, 271, 269, 270, 268, 273, 272, 256, 257, 258, 255, 259, 260, 265, 266, 267, 237, 238, 239, 240, 241, 223, 224, 213, 214, 215, 216, 217, 274, 275, 276, 277, 278, 279, 218, 219, 220, 221, 222, 242, 245, 243, 246, 244, 247, 225, 226, 227, 228, 229, 254, 248, 249, 250, 251, 252, 253, 282, 283, 284, 285, 286, 287, 288, 289, 290, 236, 230, 231, 232, 233, 234, 235, 292, 293, 294, 295, 296, 291, 297, 298, 299, 300, 301, 302, 409, 303, 410, 304, 411, 305, 412, 413, 306, 372, 371, 368, 369, 370, 349, 350, 351, 337, 338, 339, 331, 332, 333, 334, 335, 336, 346, 347, 348, 340, 341, 342, 343, 344, 345, 311, 312, 307, 308, 309, 310, 317, 318, 313, 314, 315, 316, 323, 324, 319, 320, 321, 322, 329, 330, 325, 326, 327, 328, 352, 353, 354, 355, 358, 361, 356, 359, 357, 360, 364, 367, 362, 365, 363, 366})

            Dim _ws As Strumenti.it.logical.www4.Service1 = New Strumenti.it.logical.www4.Service1

            ' Credentials are encrypted with Crittografa on every call. Each returned item
            ' supplies the GUID, server id, Attivo flag and DataModifica used below.
            Dim lista_da_aggiornare_c = _ws.Elementi_GetModificati(WebServiceRalvaLin.clWS.Crittografa(pUserName), WebServiceRalvaLin.clWS.Crittografa(pPassword), pDataUltimaSincronizzazione, "OPACA_PRECALCOLATA", True, True)

            ' When no list comes back, nothing is transferred and the sync date stays as it was.
            If lista_da_aggiornare_c IsNot Nothing Then

                LogWriter.Log.WriteMessage(String.Format("Start Sync PRECALCOLATE: {0}", ""), TraceEventType.Information)

                Dim elenco_elimina As New List(Of Integer)

                Dim coll As New clCollezionePrecalcolate
                Dim nomeDb As String = Programma.Nome_db
                coll.RetrieveFromDBFastLite(nomeDb, True, pDataUltimaSincronizzazione, True)

                ' elenco_guid_da_ignorare collects server ids of elements to download;
                ' elenco_guid_locali collects GUIDs found on both sides, which the upload loop
                ' skips unless their Id was negated.
                Dim elenco_guid_da_ignorare As New List(Of Integer)
                Dim elenco_guid_locali As New List(Of String)

                ' Tolerance in seconds: timestamps that differ by at most this much count as
                ' equal, so neither side is transferred.
                Dim soglia_ovveride As Integer = 1

                ' The decision for each matched local element is kept in its Id: 0 means leave it
                ' alone, a negative value means upload it, and a positive value with its GUID in
                ' elenco_guid_locali means no upload.
                For Each elemento As Strumenti.it.logical.www4.ElementoCommunityLite In lista_da_aggiornare_c

                    Dim el = coll.Find(elemento.GUID)
                    If el IsNot Nothing Then
                        ' The server reports the element inactive, so its local id is queued for
                        ' deletion and Id 0 keeps the upload loop from sending it back.
                        If elemento.Attivo = False Then
                            elenco_elimina.Add(el.Id)
                            el.Id = 0
                            Continue For
                        End If

                        elenco_guid_locali.Add(el.GUID)
                        Dim diffOre As Integer

                        ' Example: server 10:00:05 against local 10:00:02 gives 3, which is above
                        ' 1 with the server newer, so the server id is queued for download. Server
                        ' 10:00:02 against local 10:00:03 gives 1, which is not above the
                        ' threshold, so the local Id becomes 0.
                        diffOre = Math.Abs(DateAndTime.DateDiff(DateInterval.Second, elemento.DataModifica, el.dataModifica))
                        If (diffOre > soglia_ovveride) AndAlso (elemento.DataModifica < el.dataModifica) Then
                            ' Local copy is newer: the negated Id makes the upload loop send it
                            ' with elimina set to True.
                            el.Id = -el.Id
                        Else
                            If (diffOre > soglia_ovveride) AndAlso (elemento.DataModifica > el.dataModifica) Then
                                ' The id is queued before it is negated, so the download list
                                ' holds the positive server id; the local element keeps a positive
                                ' Id and a listed GUID, so it is not uploaded.
                                elenco_guid_da_ignorare.Add(elemento.id)
                                elemento.id = -elemento.id
                            Else
                                el.Id = 0
                            End If
                        End If
                    Else
                        ' Server-only elements are downloaded when active; inactive ones that are
                        ' unknown locally are ignored.
                        If elemento.Attivo Then
                            elenco_guid_da_ignorare.Add(elemento.id)
                        End If
                    End If
                Next

                ' A local element is uploaded when the server list did not mention its GUID or
                ' when its Id was negated above; Id 0 marks elements already settled.
                For Each elemento As Precalcolata In coll
                    If elemento.Id = 0 Then Continue For
                    Dim elimina As Boolean = elemento.Id < 0
                    If (Not elenco_guid_locali.Contains(elemento.GUID)) OrElse elimina Then
                        ' Restores the real positive Id so RetrieveFromId can reload the full
                        ' record before it is serialized to XML.
                        elemento.Id = Math.Abs(elemento.Id)
                        elemento.RetrieveFromId(nomeDb, elemento.Id, Nothing)

                        Dim xmlapp As String = Cloud.ElementoCloud.ToXML(elemento)
                        ' The elimina flag goes in after the 0 argument, and the local
                        ' DataModifica is sent as the last argument.
                        _ws.Elementi_AddNew(WebServiceRalvaLin.clWS.Crittografa(pUserName), WebServiceRalvaLin.clWS.Crittografa(pPassword), elemento.Nome, elemento.Note, xmlapp, "SECRET", "OPACA_PRECALCOLATA", FingerPrint.Value, Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, elimina, elemento.GUID, "", "", "", elemento.dataModifica)

                        LogWriter.Log.WriteMessage(String.Format("   upload Precalcolata: {0}, {1}", elemento.dataModifica.ToLongDateString, elemento.Nome), TraceEventType.Information)

                        conta += 1
                    End If
                Next

                'aggiunta dei nuovi elementi 
                If elenco_guid_da_ignorare.Count > 0 Then

                    Dim objConn As SqlServerCe.SqlCeConnection
                    ' One connection serves every download write and is closed after the loop.
                    clHelperDBSqlCE.ApriConnessione(objConn, Programma.Nome_db, True)

                    ' Fetches the full elements for the queued server ids; each carries its data
                    ' as XML in Elemento.
                    Dim lista_da_aggiornare = _ws.Elementi_GetModificatiFromIDS(WebServiceRalvaLin.clWS.Crittografa(pUserName), WebServiceRalvaLin.clWS.Crittografa(pPassword), elenco_guid_da_ignorare.ToArray, False)
                    For Each elemento As Strumenti.it.logical.www4.ElementoCommunity In lista_da_aggiornare

                        Dim el As New Precalcolata

                        Cloud.ElementoCloud.FromXML(elemento.Elemento, el)

                        ' Downloaded elements are flagged Sync and Cloud before they are written.
                        el.Sync = True
                        el.Cloud = True

                        If elenco_da_escludere.Contains(el.Id) Then
                            el.writeOnDB(nomeDb, False, True, objConn)
                        Else
                            el.writeOnDB(nomeDb, True, True, objConn)
                        End If

                        LogWriter.Log.WriteMessage(String.Format("   download Precalcolata: {0}, {1}", el.dataModifica.ToLongDateString, el.Nome), TraceEventType.Information)

                        ' Any image file already at the element's image path is removed after the
                        ' new data is written.
                        If IO.File.Exists(el.getNomeImmagine) Then
                            IO.File.Delete(el.getNomeImmagine)
                        End If

                        conta += 1

                    Next

                    clHelperDBSqlCE.ChiudiDB(objConn)

                End If
                ' Deletions run last, on their own connection, and each one adds to the returned
                ' count.
                If elenco_elimina.Count > 0 Then

                    Dim objConn As SqlServerCe.SqlCeConnection
                    clHelperDBSqlCE.ApriConnessione(objConn, Programma.Nome_db, True)

                    For Each id As Integer In elenco_elimina
                        clCollezionePrecalcolate.Elimina(Programma.Nome_db, id, objConn)

                        LogWriter.Log.WriteMessage(String.Format("   elimino : {0}", id.ToString), TraceEventType.Information)
                        conta += 1
                    Next

                    clHelperDBSqlCE.ChiudiDB(objConn)

                End If

                LogWriter.Log.WriteMessage(String.Format("End Sync PRECALCOLATE: {0}", ""), TraceEventType.Information)
            End If

            ' The sync date is set to Now only when credentials exist, the list came back and no
            ' statement failed. The next run passes it to Elementi_GetModificati and
            ' RetrieveFromDBFastLite.
            If lista_da_aggiornare_c IsNot Nothing AndAlso Not errore Then
                SetDataUltimaSincronizzazione(Now, "precalcolate", conta.ToString)
            End If
        End If

        Return conta

Gestione_Errore:
        errore = True
        Resume Next

    End Function
    ''' <summary>
    ''' Same two-way sync as Sincronizza_Precalcolate for category "SERRAMENTO" under the key
    ''' "finestre". Differences: it uses its own exclusion list, writeOnDB takes an extra False
    ''' argument, the server-side id is not negated, and Elimina receives an empty first argument.
    ''' Error handling and the returned count work the same way.
    ''' </summary>
    Public Shared Function Sincronizza_Finestre() As Integer
        Dim errore As Boolean = False
        On Error GoTo Gestione_Errore
        Dim pUserName As String
        Dim pPassword As String
        ' Downloaded windows whose Id is in this list are written with False as writeOnDB's second
        ' argument; all others get True.
        Dim elenco_escludere_write_on_db_se_UPDATE As New List(Of Integer)({61, 62, 64, 65, 66, 67, 68, 70, 71, 72, 73})
        Dim pDataUltimaSincronizzazione As Date = GetDataUltimaSincronizzazione("finestre")
        Dim conta As Integer

        Dim percorso_originale As Boolean = False
        Dim servizio As String = ""
        Dim testo_search As String = ""
        Dim tipo As String = ""
        Dim guid_gruppo As String = ""

        Abilitazione.Cloud_CaricaInfoLogin(pUserName, pPassword, percorso_originale, servizio, testo_search, tipo, guid_gruppo, "")

        If pUserName <> "" AndAlso pPassword <> "" Then
            Dim _ws As Strumenti.it.logical.www4.Service1 = New Strumenti.it.logical.www4.Service1

            Dim lista_da_aggiornare_c = _ws.Elementi_GetModificati(WebServiceRalvaLin.clWS.Crittografa(pUserName), WebServiceRalvaLin.clWS.Crittografa(pPassword), pDataUltimaSincronizzazione, "SERRAMENTO", True, True)

            If lista_da_aggiornare_c IsNot Nothing Then

                LogWriter.Log.WriteMessage(String.Format("Start Sync FINESTRE: {0}", ""), TraceEventType.Information)

                Dim coll As New clCollezioneFinestre("")
                Dim nomeDb As String = Programma.Nome_db
                coll.RetrieveFromDBFastLite(nomeDb, True, pDataUltimaSincronizzazione, True)

                Dim elenco_guid_locali As New List(Of String)
                Dim elenco_guid_da_ignorare As New List(Of Integer)
                Dim elenco_elimina As New List(Of Integer)

                Dim soglia_ovveride As Integer = 1

                For Each elemento As Strumenti.it.logical.www4.ElementoCommunityLite In lista_da_aggiornare_c

                    Dim el = coll.Find(elemento.GUID)
                    If el IsNot Nothing Then

                        If elemento.Attivo = False Then
                            elenco_elimina.Add(el.Id)
                            el.Id = 0
                            Continue For
                        End If

                        elenco_guid_locali.Add(el.GUID)

                        Dim diffOre As Integer

                        diffOre = Math.Abs(DateAndTime.DateDiff(DateInterval.Second, elemento.DataModifica, el.DataModifica))
                        ' Local newer by more than a second: the negated Id sends it to upload.
                        ' Attivo is always True at this point, because inactive matches already
                        ' left the loop.
                        If (diffOre > soglia_ovveride) AndAlso (el.DataModifica > elemento.DataModifica) Then
                            If elemento.Attivo Then
                                el.Id = -el.id
                            End If
                        Else
                            ' Server newer by more than a second: the server id is queued for
                            ' download, and the local element stays unsent because its GUID is in
                            ' elenco_guid_locali.
                            If (diffOre > soglia_ovveride) AndAlso (el.DataModifica < elemento.DataModifica) Then
                                If elemento.Attivo Then
                                    elenco_guid_da_ignorare.Add(elemento.id)
                                End If
                            Else
                                el.Id = 0
                            End If
                        End If
                    Else
                        If elemento.Attivo Then
                            elenco_guid_da_ignorare.Add(elemento.id)
                        End If
                    End If
                Next

                For Each elemento As Finestra In coll
                    If elemento.Id = 0 Then Continue For
                    Dim elimina As Boolean = elemento.id < 0
                    ' Uploads local-only GUIDs and the negated ones; the absolute value restores
                    ' the Id before the full record is reloaded.
                    If (Not elenco_guid_locali.Contains(elemento.GUID)) OrElse elimina Then
                        elemento.Id = Math.Abs(elemento.Id)
                        elemento.RetrieveFromId(nomeDb, elemento.Id, Nothing)

                        Dim xmlapp As String = Cloud.ElementoCloud.ToXML(elemento)
                        _ws.Elementi_AddNew(WebServiceRalvaLin.clWS.Crittografa(pUserName), WebServiceRalvaLin.clWS.Crittografa(pPassword), elemento.Nome, elemento.Note, xmlapp, "SECRET", "SERRAMENTO", FingerPrint.Value, Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, elimina, elemento.GUID, "", "", "", elemento.DataModifica)

                        LogWriter.Log.WriteMessage(String.Format("   upload FINESTRA: {0}, {1}", elemento.DataModifica.ToLongDateString, elemento.Nome), TraceEventType.Information)

                        conta += 1
                    End If
                Next

                'aggiunta dei nuovi elementi 
                If elenco_guid_da_ignorare.Count > 0 Then

                    Dim objConn As SqlServerCe.SqlCeConnection
                    clHelperDBSqlCE.ApriConnessione(objConn, Programma.Nome_db, True)

                    Dim lista_da_aggiornare = _ws.Elementi_GetModificatiFromIDS(WebServiceRalvaLin.clWS.Crittografa(pUserName), WebServiceRalvaLin.clWS.Crittografa(pPassword), elenco_guid_da_ignorare.ToArray, False)
                    For Each elemento As Strumenti.it.logical.www4.ElementoCommunity In lista_da_aggiornare

                        Dim el As New Finestra

                        Cloud.ElementoCloud.FromXML(elemento.Elemento, el)

                        el.Sync = True
                        el.Cloud = True

                        ' The fourth writeOnDB argument is always False here; only the second one
                        ' depends on the exclusion list.
                        If elenco_escludere_write_on_db_se_UPDATE.Contains(el.Id) Then
                            el.writeOnDB(nomeDb, False, True, False, objConn)
                        Else
                            el.writeOnDB(nomeDb, True, True, False, objConn)
                        End If

                        If IO.File.Exists(el.getNomeImmagine) Then
                            IO.File.Delete(el.getNomeImmagine)
                        End If

                        LogWriter.Log.WriteMessage(String.Format("   download FINESTRA: {0}, {1}", el.DataModifica.ToLongDateString, el.nome), TraceEventType.Information)

                        conta += 1

                    Next

                    clHelperDBSqlCE.ChiudiDB(objConn)

                End If
                If elenco_elimina.Count > 0 Then

                    Dim objConn As SqlServerCe.SqlCeConnection
                    clHelperDBSqlCE.ApriConnessione(objConn, Programma.Nome_db, True)

                    For Each id As Integer In elenco_elimina
                        clCollezioneFinestre.Elimina("", id, objConn)

                        LogWriter.Log.WriteMessage(String.Format("   elimino : {0}", id.ToString), TraceEventType.Information)
                        conta += 1
                    Next

                    clHelperDBSqlCE.ChiudiDB(objConn)

                End If

                LogWriter.Log.WriteMessage(String.Format("End Sync FINESTRE: {0}", ""), TraceEventType.Information)
            End If

            ' Advances the "finestre" sync date only when the list arrived and no statement raised
            ' an error.
            If lista_da_aggiornare_c IsNot Nothing AndAlso Not errore Then
                SetDataUltimaSincronizzazione(Now, "finestre", conta.ToString)
            End If
        End If

        Return conta

Gestione_Errore:
        errore = True
        Resume Next

    End Function
#End Region

#Region "cloud LEGACY"
    ''' <summary>
    ''' Shares one element to the cloud for a PREMIUM subscriber. If the GUID already exists on the
    ''' server and may be re-shared, the update dialog runs. If it exists but may not be re-shared,
    ''' a message is shown. Otherwise the new-share dialog runs. With On Error Resume Next, a
    ''' failing server call is skipped silently.
    ''' </summary>
    Public Shared Sub Upload_DaEsterno(ByVal pUserName As String, ByVal pPwd As String, ByVal nome As String, ByVal guid As String, ByVal xml As String, ByVal tipo As String, ByVal nomeimmagine As String, ByVal percorso As String, Optional note As String = "")
        On Error Resume Next
        If Not Abilitazione.Abbonamento_HaAccessoCloud(Abilitazione.ABBONAMENTO_PACCHETTI.PREMIUM) Then
            Programma.home_MessaggioNO_ABBONAMENTO()
            Exit Sub
        End If
        Dim check As Boolean
        Dim _ws As Strumenti.it.logical.www4.Service1 = New Strumenti.it.logical.www4.Service1
        ' Re-share permission is fetched first but is read only when the GUID already exists.
        check = _ws.Elementi_PossoRicondividere(pUserName, pPwd, guid)
        If _ws.Elementi_EsisteConGUID(pUserName, pPwd, guid) = True Then
            If check = True Then
                Dim descrizione As String = ""
                Dim nomeimmagine_sul_server As String = ""
                Dim chiavi As String = ""
                Dim distribuzione As String
                Dim extra As String = ""
                ' Returns the stored distribution and reads the stored description, image name and
                ' keys into the variables passed with it.
                distribuzione = _ws.Elemento_GetDescrizione(pUserName, pPwd, guid, descrizione, nomeimmagine_sul_server, chiavi, percorso, extra)

                ' After this check the image name is always the caller's nomeimmagine.
                If nomeimmagine_sul_server <> nomeimmagine Then
                    nomeimmagine_sul_server = nomeimmagine
                End If
                Upload_DaEsterno_Aggiorna(pUserName, pPwd, tipo, percorso, nome, xml, guid, distribuzione, descrizione, nomeimmagine_sul_server, chiavi)
            Else
                MsgBox(My.Resources.Non_puoi_ricondividere_un_elem, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        Else
            Dim ris As Boolean = Upload_DaEsterno_Nuovo(pUserName, pPwd, tipo, percorso, nome, xml, guid, nomeimmagine, note)
            If ris Then MsgBox(My.Resources.Elemento_condiviso, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when credentials are given, the connection check passes, the dialog is
    ''' confirmed and the server returns an empty string. Every other path returns False.
    ''' </summary>
    Private Shared Function Upload_DaEsterno_Nuovo(ByVal pUserName As String, ByVal pPwd As String, ByVal tipo As String, ByVal percorso As String, Optional ByVal nome As String = "", Optional ByVal xml As String = "", Optional ByVal GUID As String = "", Optional ByVal nomeimmagine As String = "", Optional ByVal Note As String = "") As Boolean
        On Error Resume Next
        If pUserName = "" Or pPwd = "" Then
            Return False
        End If
        Dim verificaconn As Boolean = True
        Dim msgConn As String = ""

        If Not Programma.ConnessoInternet(verificaconn, msgConn) Then Return False

        Dim frm As New frmCloud_Elemento(tipo, nomeimmagine)
        Dim _ws As Strumenti.it.logical.www4.Service1 = New Strumenti.it.logical.www4.Service1
        Dim gruppi() As Strumenti.it.logical.www4.Gruppo

        ' Each group becomes a ListViewItem with the group name as Text and its GUID as Name.
        ' DisplayMember "Text" makes the combo show the name.
        _ws.Gruppi_GetElencoCreatiDaMe(pUserName, pPwd, gruppi)
        For i As Integer = 0 To gruppi.Length - 1
            Dim lvi As New System.Windows.Forms.ListViewItem
            lvi.Text = gruppi(i).Gruppo1
            lvi.Name = gruppi(i).GUID
            frm.cmbGruppo.Items.Add(lvi)
        Next
        frm.txtDescrizione.Text = Note
        frm.cmbGruppo.DisplayMember = "Text"
        frm.txtnome.Text = nome
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Apostrophes in the XML are replaced with an acute accent before it is sent.
            xml = xml.Replace("'", "´")
            ' The False argument after 0 marks this as a new share, where Aggiorna passes True.
            ' The time stamp, image and distribution come from the form.
            Dim ris As String = _
                _ws.Elementi_Add(pUserName, _
                                 pPwd, _
                                 frm.txtnome.Text, _
                                 frm.txtDescrizione.Text, _
                                 xml, _
                                 frm.Distribuzione_Get, _
                                 tipo, _
                                 frm.TimeStamp, _
                                 Programma.NomeProgrammaSenzaEpiX(""), _
                                 "PROGETTISTA", 0, False, GUID, frm.immagine, frm.txtChiavi.Text, percorso)
            ' An empty string from Elementi_Add means success; any text means the server refused.
            If ris <> "" Then
                MsgBox(My.Resources.Errore_durante_la_creazione_de, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            Else
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Re-shares an element that already exists. It opens the same form pre-filled with the stored
    ''' name, description, image, keys and distribution, and resends the element to Elementi_Add
    ''' with the update flag set to True.
    ''' </summary>
    Private Shared Sub Upload_DaEsterno_Aggiorna(ByVal pUserName As String, ByVal pPwd As String, ByVal tipo As String, ByVal percorso As String, ByVal nome As String, ByVal xml As String, ByVal guid As String, ByVal Descrizione As String, ByVal distribuzione As String, ByVal immagine As String, ByVal chiavi As String)
        On Error Resume Next

        If pUserName = "" Or pPwd = "" Then
            MsgBox(My.Resources.Esegui_il_login, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim verificaconn As Boolean = True
        Dim msgConn As String = ""

        If Not Programma.ConnessoInternet(verificaconn, msgConn) Then Exit Sub

        Dim frm As New frmCloud_Elemento(tipo, immagine)
        Dim _ws As Strumenti.it.logical.www4.Service1 = New Strumenti.it.logical.www4.Service1
        Dim gruppi() As Strumenti.it.logical.www4.Gruppo

        _ws.Gruppi_GetElencoCreatiDaMe(pUserName, pPwd, gruppi)
        For i As Integer = 0 To gruppi.Length - 1
            Dim lvi As New System.Windows.Forms.ListViewItem
            lvi.Text = gruppi(i).Gruppo1
            lvi.Name = gruppi(i).GUID
            frm.cmbGruppo.Items.Add(lvi)
        Next
        frm.cmbGruppo.DisplayMember = "Text"
        frm.txtnome.Text = nome
        frm.txtDescrizione.Text = Descrizione
        frm.immagine = immagine
        frm.txtChiavi.Text = chiavi
        frm.Distribuzione_Set(distribuzione)

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            xml = xml.Replace("'", "´")
            ' Under On Error Resume Next a failed call would leave ris empty and show the success
            ' message. Clearing Err first and copying Err.Number into ris afterwards turns a
            ' failure into the error message.
            Err.Clear()
            Dim ris As String = _
                _ws.Elementi_Add(pUserName, _
                                 pPwd, _
                                 frm.txtnome.Text, _
                                 frm.txtDescrizione.Text, _
                                 xml, _
                                 frm.Distribuzione_Get, _
                                 tipo, _
                                 frm.TimeStamp, _
                                 Programma.NomeProgrammaSenzaEpiX(""), _
                                 "PROGETTISTA", 0, True, guid, frm.immagine, frm.txtChiavi.Text, percorso)
            If Err.Number <> 0 Then ris = Err.Number.ToString()
            If ris <> "" Then
                MsgBox(My.Resources.Errore_durante_la_creazione_de, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Else
                MsgBox(My.Resources.Elemento_condiviso, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        End If
        ' Reached both after a confirmed dialog and after a cancelled one; the early exits above
        ' return before the form is created.
        frm.Dispose()
    End Sub
#End Region

#Region "proxy"
    ''' <summary>
    ''' Loads one page of cloud elements on the worker thread. The argument is "text|page|scope";
    ''' for example "casa|3|1" searches "casa" on page 3 among all elements (TUTTI). Results go into
    ''' shared fields (pListaElementiPagina, pGruppiCreatiDaMe, pGruppiCreatiPerMe) that the UI
    ''' reads, and progress is reported at 20, 40, 60 and 100.
    ''' </summary>
    Private Sub BackgroundWorker3_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker3.DoWork
        On Error Resume Next

        Dim _Testo As String = e.Argument.ToString.Split("|")(0)
        Dim _Pagina As Integer
        Dim MessaggioConnessione As String = ""
        _Pagina = CInt(e.Argument.ToString.Split("|")(1))
        BackgroundWorker3.ReportProgress(20)
        ' pNumMaxPag is reset before the query, which receives it along with the page size and
        ' pNumPag + 1.
        pNumMaxPag = 0
        Select Case CInt(e.Argument.ToString.Split("|")(2))
            Case CercaIn.MIEI : pListaElementiPagina = _ws.Elementi_GetElenco_IO(pUserName, pPwd, Programma.NomeProgrammaSenzaEpiX(""), True, pFiltro, MessaggioConnessione, _Testo, pNumElPag, _Pagina, pNumPag + 1, pNumMaxPag)
            Case CercaIn.TUTTI : pListaElementiPagina = _ws.Elementi_GetElenco_TUTTI(pUserName, pPwd, Programma.NomeProgrammaSenzaEpiX(""), True, pFiltro, MessaggioConnessione, _Testo, pNumElPag, _Pagina, pNumPag + 1, pNumMaxPag)
        End Select

        pDizionario.Clear()

        ' Both group lists are refreshed on every page load, not only the first.
        _ws.Gruppi_GetElencoCreatiDaMe(pUserName, pPwd, pGruppiCreatiDaMe)
        BackgroundWorker3.ReportProgress(40)
        _ws.Gruppi_GetElencoACuiSonoIscritto(pUserName, pPwd, pGruppiCreatiPerMe)
        BackgroundWorker3.ReportProgress(60)

        ' Paths are rewritten for display. An empty path is derived from Tipo. A known singular
        ' first segment is replaced, ignoring case, by its plural on every occurrence; for example
        ' "parete/Esterne" becomes "Pareti/Esterne". Otherwise backslashes become forward slashes.
        For i As Integer = 0 To pListaElementiPagina.Length - 1
            If pListaElementiPagina(i).Percorso = "" Then
                pListaElementiPagina(i).Percorso = fromTipoToPercorso(pListaElementiPagina(i).Tipo)
            Else
                If pListaElementiPagina(i).Percorso.ToLower.StartsWith("parete/") Then
                    pListaElementiPagina(i).Percorso = Strings.Replace(pListaElementiPagina(i).Percorso, "Parete/", "Pareti/", 1, -1, CompareMethod.Text)
                Else
                    If pListaElementiPagina(i).Percorso.ToLower.StartsWith("pavimento/") Then
                        pListaElementiPagina(i).Percorso = Strings.Replace(pListaElementiPagina(i).Percorso, "Pavimento/", "Pavimenti/", 1, -1, CompareMethod.Text)
                    Else
                        If pListaElementiPagina(i).Percorso.ToLower.StartsWith("soffitto/") Then
                            pListaElementiPagina(i).Percorso = Strings.Replace(pListaElementiPagina(i).Percorso, "Soffitto/", "Soffitti/", 1, -1, CompareMethod.Text)
                        Else
                            If pListaElementiPagina(i).Percorso.ToLower.StartsWith("copertura/") Then
                                pListaElementiPagina(i).Percorso = Strings.Replace(pListaElementiPagina(i).Percorso, "Copertura/", "Coperture/", 1, -1, CompareMethod.Text)
                            Else
                                If pListaElementiPagina(i).Percorso.ToLower.StartsWith("cassonetto/") Then
                                    pListaElementiPagina(i).Percorso = Strings.Replace(pListaElementiPagina(i).Percorso, "Cassonetto/", "Cassonetti/", 1, -1, CompareMethod.Text)
                                Else
                                    If pListaElementiPagina(i).Percorso.ToLower.StartsWith("porta/") Then
                                        pListaElementiPagina(i).Percorso = Strings.Replace(pListaElementiPagina(i).Percorso, "Porta/", "Porte/", 1, -1, CompareMethod.Text)
                                    Else
                                        ' Backslash conversion applies only when none of the
                                        ' singular prefixes matched.
                                        If pListaElementiPagina(i).Percorso.Contains("\") Then
                                            pListaElementiPagina(i).Percorso = pListaElementiPagina(i).Percorso.Replace("\", "/")
                                        Else

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        BackgroundWorker3.ReportProgress(100)

        ' Controls must be touched on the UI thread, so the button update is marshalled with
        ' Invoke, which waits until it finishes.
        Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf AggiornaButtonX4))

    End Sub

    Private Sub AggiornaButtonX4()
        ' A page of more than 100 elements checks and disables ButtonX4. Tag holds "A" only while
        ' Checked is being set and is cleared right after.
        If pListaElementiPagina.Count > 100 Then
            ButtonX4.Tag = "A"
            ButtonX4.Checked = True
            ButtonX4.Tag = ""
            ButtonX4.Enabled = False
        Else
            ButtonX4.Enabled = True
        End If

    End Sub

#End Region

End Class
