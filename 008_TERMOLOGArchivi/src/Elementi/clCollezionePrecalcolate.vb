Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Certificazione

Namespace Elementi
''' <summary> la collezione dei Precalcolate del programma</summary>
''' <remarks></remarks>
Public Class clCollezionePrecalcolate
    Inherits List(Of Precalcolata)
    Implements System.Xml.Serialization.IXmlSerializable

#Region "metodi statici"

    ''' <summary>
    ''' Rows that share an id are renumbered. The first row read with a given id keeps it, and each
    ''' later one gets a new id above the current maximum. Example: ids 1, 2, 2, 5 leave the second
    ''' 2 as 6.
    ''' </summary>
    Public Shared Sub EliminaDoppioni(nomedb As String)
        On Error Resume Next
        Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
        Using cmd As SqlCeCommand = cnn.CreateCommand
            ' New ids start after the highest id already in the table, so a renumbered row cannot
            ' collide with an existing one. On an empty table the scalar converts to 0 and
            ' numbering starts at 1.
            cmd.CommandText = "SELECT id FROM Precalcolate ORDER BY id DESC"
            Dim id As Integer = cmd.ExecuteScalar
            id += 1

            cmd.CommandText = "SELECT id,[GUID] FROM Precalcolate"
            Dim reader As SqlCeDataReader = cmd.ExecuteReader
            Dim listaid As List(Of Integer) = New List(Of Integer)
            Dim listaQry As List(Of String) = New List(Of String)
            Do While reader.Read
                If listaid.Contains(reader(0)) = False Then
                    listaid.Add(reader(0))
                Else
                    ' The update is keyed on GUID, not id, because the id is the duplicated value
                    ' and would match every copy.
                    listaQry.Add(String.Format("UPDATE Precalcolate SET id={0} WHERE [GUID]='{1}'", id.ToString, reader(1).ToString))
                    id += 1
                End If
            Loop
            ' The updates are only collected while reading and are run after the reader is closed,
            ' so the command text is not replaced while the reader still reads from it.
            reader.Close()
            For Each item As String In listaQry
                cmd.CommandText = item
                cmd.ExecuteNonQuery()
            Next
        End Using

        cnn.Close()
    End Sub

    ''' <summary> aggiorna Codice,Descrizione e Percorso su database </summary>
    ''' <param name="nomeDB"> nome database</param>
    ''' <param name="idCodDesc"> Item1=id idelemento,Item2=codice,item3=Descrizione,Item4=percorso</param>
    ''' <remarks></remarks>
    Public Shared Sub AggionaBatch(nomeDB As String, idCodDesc As List(Of Tuple(Of Integer, String, String, String)))
        ' A failing update is skipped and the loop continues with the next tuple.
        On Error Resume Next
        Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
        Dim cmd As SqlCeCommand = cnn.CreateCommand
        For Each item As Tuple(Of Integer, String, String, String) In idCodDesc
            cmd.CommandText = "UPDATE Precalcolate SET codice=@codice,descrizione=@descrizione,percorso=@percorso WHERE id=@id"
            ' The same command is reused, so parameters from the previous tuple must be cleared.
            cmd.Parameters.Clear()
            ' Null texts are stored as empty strings.
            cmd.Parameters.AddWithValue("@codice", If(item.Item2, ""))
            cmd.Parameters.AddWithValue("@descrizione", If(item.Item3, ""))
            cmd.Parameters.AddWithValue("@percorso", If(item.Item4, ""))
            cmd.Parameters.AddWithValue("@id", item.Item1)
            cmd.ExecuteNonQuery()
        Next
        cnn.Close()
    End Sub

    ''' <summary> imposta il colore di una Precalcolata </summary>
    ''' <param name="nomeDB"> nome database </param>
    ''' <param name="id">     id precalcolata </param>
    ''' <param name="colore">     colore </param>
    ''' <remarks></remarks>
    Public Shared Sub SetColore(nomeDB As String, id As Integer, colore As Integer)
        clCollezioneGenerica.SetColore(nomeDB, id, colore, clCollezioneGenerica.E_TIPO.PRECALCOLATA)
    End Sub

    ''' <summary> setta il codice di un Precalcolata </summary>
    ''' <param name="nomeDB"> nome del database </param>
    ''' <param name="id">     id precalcolata </param>
    ''' <param name="codice"> nuovo codice </param>
    ''' <remarks></remarks>
    Public Shared Sub SetCodice(nomeDB As String, id As Integer, codice As String)
        clCollezioneGenerica.SetCodice(nomeDB, id, codice, clCollezioneGenerica.E_TIPO.PRECALCOLATA)
    End Sub

    ''' <summary> setta il nome di un Precalcolata </summary>
    ''' <param name="nomeDB"> nome del database </param>
    ''' <param name="id">     id precalcolata </param>
    ''' <param name="nome"> nuovo nome </param>
    ''' <remarks></remarks>
    Public Shared Sub SetNome(nomeDB As String, id As Integer, nome As String)
        clCollezioneGenerica.SetNome(nomeDB, id, nome, clCollezioneGenerica.E_TIPO.PRECALCOLATA)
    End Sub

    ''' <summary> restituisce una Precalcolata da database a partire dal suo id </summary>
    ''' <param name="id">   id Precalcolata da recuperare</param>
    ''' <returns> restituisce la Precalcolata </returns>
    ''' <remarks></remarks>
    Public Shared Function RetrieveElemento(id As Integer) As Precalcolata
        On Error Resume Next
        Dim ef As Precalcolata = New Precalcolata
        ' Only the program's current database is used, whatever database the caller works on.
        ef.RetrieveFromId(Strumenti.Programma.Nome_db(), id, Nothing)
        Return ef
    End Function

    ''' <summary> restituisce l'id massimo delle Precalcolate, viene usato per iniettare gli elementi di una Precalcolata </summary>
    ''' <param name="nomeDB">            nome database </param>
    ''' <param name="connection">  connessione attiva al database, se nothing apre una nuova connessione </param>
    ''' <returns> id, 0 in caso di problemi </returns>
    ''' <remarks></remarks>
    Public Shared Function LastID(nomeDB As String, Optional connection As SqlCeConnection = Nothing) As Integer
        On Error Resume Next
        Dim closeCnn As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomeDB)
            closeCnn = True
        End If
        ' The function returns 0 when no connection can be used, and also on an empty table,
        ' because id is never assigned.
        If connection Is Nothing OrElse connection.State = Data.ConnectionState.Closed OrElse connection.State = Data.ConnectionState.Broken Then
            Return 0
        End If
        Dim id As Integer
        Using cmd As SqlCeCommand = connection.CreateCommand
            cmd.CommandText = "SELECT id FROM Precalcolate ORDER BY id DESC"
            ' Only the highest id is needed, so the reader is limited to one row.
            Dim reader As SqlCeDataReader = cmd.ExecuteReader(Data.CommandBehavior.SingleRow)
            If reader.Read Then
                id = reader(0)
            End If
            reader.Close()
        End Using
        ' Only a connection opened here is closed.
        If closeCnn Then connection.Close()
        Return id
    End Function

    ''' <summary> setta su true OggettoIntervento di tuttegli elementi di una Precalcolata, (a seguito di bug su importazione)</summary>
    ''' <param name="nomedb">  nome database </param>
    ''' <remarks></remarks>
    Public Shared Sub SettaOggettoIntervento(nomedb As String)
        Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
        Try
            Using cmd As SqlCeCommand = cnn.CreateCommand
                ' Every row in the table is set, with no filter.
                cmd.CommandText = "UPDATE Precalcolate SET OggettoIntervento=1"
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            cnn.Close()
        End Try
    End Sub

    ''' <summary> setta Verifica di tuttegli elementi di una Precalcolata, (a seguito di bug su importazione)</summary>
    ''' <param name="nomedb">  nome database </param>
    ''' <param name="verifica">  true false </param>
    ''' <remarks></remarks>
    Public Shared Sub SettaVerifiche(nomedb As String, verifica As Boolean, Optional ids As List(Of Integer) = Nothing)
        Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
        Try
            ' The same flag goes to both OggettoIntervento and sitrasm. With ids Nothing or empty,
            ' every row is updated.
            Dim qry As String = String.Format("UPDATE Precalcolate SET OggettoIntervento={0},sitrasm={0}", IIf(verifica, "1", "0"))
            If Not ids Is Nothing AndAlso ids.Count > 0 Then
                If ids.Count = 1 Then
                    qry &= String.Format(" WHERE id = {0}", ids(0))
                Else
                    ' Example: ids {3, 7} produce " WHERE id IN (3,7)". A single id uses the
                    ' equality form.
                    qry &= String.Format(" WHERE id IN ({0})", String.Join(",", ids))
                End If
            End If
            Using cmd As SqlCeCommand = cnn.CreateCommand
                cmd.CommandText = qry
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            cnn.Close()
        End Try
    End Sub

    ''' <summary> setta la categoria MiTE ed il relativo costo a una precalcolata </summary>
    ''' <param name="nomeDB">  nome del database </param>
    ''' <param name="id">  id precalcolata </param>
    ''' <param name="costo">  costo </param>
    ''' <param name="cnn">    connessione </param>
    ''' <remarks></remarks>
    Public Shared Sub SettaCategoriaMiTE(nomeDB As String, id As Integer, costo As clCostoIntervento, Optional cnn As SqlCeConnection = Nothing)
        ' Only a connection opened here is closed. A connection passed in by the caller stays
        ' open.
        Dim mustClose As Boolean = cnn Is Nothing
        Try
            If cnn Is Nothing Then
                cnn = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            End If
            Dim qry = "UPDATE Precalcolate SET CatMiTE={1}, CostoMiTE={2}, CostoNonMiTE={3}, IVA={4} WHERE id = {0}"
            ' Str always writes a period as the decimal separator, whatever the current culture,
            ' so the SQL literal stays valid. Example: 12.5 becomes " 12.5", and the leading space
            ' is harmless in SQL.
            qry = String.Format(qry, id, CInt(costo.CategoriaMiTE), Str(costo.CostoMiTE), Str(costo.CostoNonMiTE), Str(costo.IVA))
            Using cmd As SqlCeCommand = cnn.CreateCommand
                cmd.CommandText = qry
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            If mustClose Then
                cnn.Close()
                cnn = Nothing
            End If
        End Try
    End Sub

    ''' <summary> restituisce un dictionary con id della Precalcolata come chiave e la Precalcolata come valore </summary>
    ''' <param name="_pathdb">  nome database </param>
    ''' <returns> restituisce il Dictionary </returns>
    ''' <remarks></remarks>
    Public Shared Function ElencoElementi(_pathdb As String) As Dictionary(Of Integer, Precalcolata)
        ' A row whose id is already in the dictionary makes Add fail. That row is skipped and the
        ' first one kept.
        On Error Resume Next
        Dim dic As Dictionary(Of Integer, Precalcolata) = New Dictionary(Of Integer, Precalcolata)
        Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(_pathdb)

        Using cmd As SqlCeCommand = conn.CreateCommand
            cmd.CommandText = "SELECT * FROM Precalcolate"
            Dim reader As SqlCeDataReader = cmd.ExecuteReader
            Do While reader.Read
                Dim pre As Precalcolata = New Precalcolata(Nothing, "")
                pre.RecuperaDatiPrecalcolata(reader)
                dic.Add(pre.Id, pre)
            Loop
            reader.Close()
        End Using
        conn.Close()

        Return dic
    End Function

    ''' <summary> elimina una o piu Precalcolate da database </summary>
    ''' <param name="nomedb">    nome database </param>
    ''' <param name="id">         id della Precalcolata da db, se <=0 cancella tutte le Precalcolate </param>
    ''' <param name="connection"> connessione attiva al database, se nothing apre una nuova connessione  </param>
    ''' <returns> true se eseguito senza problemi</returns>
    ''' <remarks></remarks>
    Public Shared Function Elimina(nomedb As String, id As Integer, Optional connection As SqlCeConnection = Nothing) As Boolean
        On Error Resume Next
        Dim closeCnn As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnectionWrite(nomedb)
            closeCnn = True
        End If
        If connection Is Nothing OrElse connection.State = Data.ConnectionState.Closed OrElse connection.State = Data.ConnectionState.Broken Then
            Return False
        End If
        Dim errore As String
        ' Clearing first means Err.Description reflects only the steps after this point, so an
        ' empty description yields True.
        Err.Clear()
        ' The two placeholders receive either nothing or the WHERE clause. Example: id 12 gives
        ' "DELETE FROM Precalcolate WHERE id=12", and id 0 gives "DELETE FROM Precalcolate", which
        ' empties the table.
        Dim str As String = "DELETE FROM Precalcolate{0}{1}"

        If id <= 0 Then
            str = String.Format(str, "", "")
        Else
            str = String.Format(str, " WHERE id=", id.ToString)
        End If
        Using cmd As SqlCeCommand = connection.CreateCommand
            cmd.CommandText = str
            cmd.ExecuteNonQuery()
        End Using
        ' A delete that fails under On Error Resume Next leaves its message here, and the function
        ' returns False.
        errore = Err.Description
        If closeCnn Then connection.Close()
        Return errore = ""
    End Function

#End Region

#Region "metodi d'istanza"

    ''' <summary> Scrive ogni Precalcolata su database </summary>
    ''' <param name="_nomeDb">   nome database </param>
    ''' <remarks></remarks>
    Public Sub WriteOnDB(_nomeDb As String)
        On Error Resume Next
        For i As Integer = 0 To Me.Count - 1
            ' Elements are written one by one. A failing element is skipped and the rest are still
            ' written.
            Item(i).writeOnDB(_nomeDb, False, False, Nothing)
        Next
    End Sub

    ''' <summary> Scrive lle opzioni delle Precalcolate di verifica </summary>
    ''' <param name="nomeDB">  nome database </param>
    ''' <param name="cnn">    connessione attiva </param>
    ''' <remarks></remarks>
    Public Sub WriteOnDB_OpzioniVerifiche(nomeDB As String, Optional cnn As SqlCeConnection = Nothing)
        Dim mustClose As Boolean = cnn Is Nothing
        Try
            If cnn Is Nothing Then
                cnn = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            End If
            Dim qry = "UPDATE Precalcolate SET OggettoIntervento={1}, sitrasm={2}, Uprima={3}, insufflaggio={4} WHERE id = {0}"
            ' One UPDATE is sent per element, keyed on the element's id.
            For Each pre As Precalcolata In Me
                Using cmd As SqlCeCommand = cnn.CreateCommand
                    ' Booleans are written as 1 or 0. UPrima goes through Str so its decimal point
                    ' does not depend on the culture.
                    cmd.CommandText = String.Format(qry, pre.Id, IIf(pre.StrutturaOggettoIntervento, "1", "0"), IIf(pre.siTrasm, "1", "0"), Str(pre.UPrima), pre.Insufflaggio)
                    cmd.ExecuteNonQuery()
                End Using
            Next

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            ' A connection supplied by the caller is left open.
            If mustClose Then
                cnn.Close()
                cnn = Nothing
            End If
        End Try
    End Sub

    ''' <summary> recupera la Precalcolata da database e aggiorna la collezione corrente </summary>
    ''' <param name="nomedb">  nome database </param>
    ''' <param name="_progettoCorrente">  progetto corrente </param>
    ''' <param name="folderTemp">  folder Temp </param>
    ''' <param name="ordina">  modo in cui ordinare le Precalcolate </param>
    ''' <param name="TrovaTesto">  filtra per testo </param>
    ''' <param name="SoloPreferite">  solo preferite </param>
    ''' <param name="DoEve">  contesto EVE </param>
    ''' <remarks></remarks>
    Public Sub RetrieveFromDB(nomedb As String, _progettoCorrente As clProgetto, folderTemp As String,
                              Optional ordina As E_ORDINA_PRECAL = E_ORDINA_PRECAL.Descrizione_asc, Optional TrovaTesto As String = "", Optional SoloPreferite As Boolean = False,
                              Optional DoEve As Boolean = False)
        On Error Resume Next
        Me.Clear()
        Dim order As String
        ' Values without their own case get the same natural order as naturale.
        Select Case ordina
            Case E_ORDINA_PRECAL.Trasmittanza_asc : order = "valore ASC"
            Case E_ORDINA_PRECAL.spessore_asc : order = "spessore ASC"
            Case E_ORDINA_PRECAL.Descrizione_desc : order = "descrizione DESC"
            Case E_ORDINA_PRECAL.id_desc : order = "Id DESC"
            Case E_ORDINA_PRECAL.Trasmittanza_desc : order = "valore DESC"
            Case E_ORDINA_PRECAL.spessore_desc : order = "spessore DESC"
            Case E_ORDINA_PRECAL.Descrizione_asc : order = "descrizione ASC"
            Case E_ORDINA_PRECAL.id_asc : order = "Id ASC"
            Case E_ORDINA_PRECAL.codice_asc : order = "codice ASC"
            Case E_ORDINA_PRECAL.codice_desc : order = "codice DESC"
            Case E_ORDINA_PRECAL.c1_asc : order = "capacita ASC"
            Case E_ORDINA_PRECAL.c1_desc : order = "capacita DESC"
            Case E_ORDINA_PRECAL.yie_asc : order = "yie ASC"
            Case E_ORDINA_PRECAL.yie_desc : order = "yie DESC"
            Case E_ORDINA_PRECAL.data_asc : order = "datamodifica ASC"
            Case E_ORDINA_PRECAL.data_desc : order = "datamodifica DESC"
            Case E_ORDINA_PRECAL.naturale : order = "Preferita,Descrizione,DoveDisperdo"
            Case Else : order = "Preferita,Descrizione,DoveDisperdo"
        End Select
        Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
        ' Only rows with Visibile=1 are ever loaded here. The trailing space lets the optional
        ' conditions append directly.
        Dim qry As String = "SELECT * FROM Precalcolate WHERE Visibile=1 "
        If TrovaTesto <> "" Then
            qry &= "AND descrizione LIKE @testo"
        End If
        If SoloPreferite Then qry &= " AND Preferita=1"
        If order <> "" Then
            qry &= " ORDER BY " + order
        End If
        Using cmd As SqlCeCommand = conn.CreateCommand
            cmd.CommandText = qry
            If TrovaTesto <> "" Then
                ' The search text is wrapped in wildcards for a contains match. Example: "lana"
                ' matches any description containing it.
                cmd.Parameters.AddWithValue("@testo", "%" & TrovaTesto & "%")
            End If
            Dim reader As SqlCeDataReader = cmd.ExecuteReader

            ' Without a current project, elements are built with the default constructor and get
            ' no project or temp folder.
            Dim crTemp As Boolean = _progettoCorrente Is Nothing
            Do While reader.Read
                Dim pre As Precalcolata
                If crTemp Then
                    pre = New Precalcolata
                Else
                    pre = New Precalcolata(_progettoCorrente, folderTemp)
                End If
                pre.NomeDB = nomedb
                pre.RecuperaDatiPrecalcolata(reader)
                Me.Add(pre)
                pre = Nothing
            Loop
            reader.Close()
        End Using
        conn.Close()
    End Sub

    ''' <summary> recupera la Precalcolata da database e aggiorna la collezione corrente, recupera solo pochi dati (id,nome,data,guid) </summary>
    ''' <param name="tipo">   tipo Precalcolata da recuperare, se Tipo=-1 recupera tutte </param>
    ''' <param name="connection">  connessione attiva al db, se Nothing ne apre una nuova </param>
    ''' <remarks></remarks>
    Public Sub RetrieveFromDBFast(nomeDb As String, tipo As Precalcolata.E_TIPO_PRECALCOLATA, Optional ByVal connection As SqlCeConnection = Nothing)
        ' The collection is not cleared, so rows are appended to whatever it already holds.
        On Error Resume Next
        Dim DoClose As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomeDb)
            DoClose = True
        End If

        Dim qry As String = "SELECT id,descrizione,guid,datamodifica,valore,Uunica,codice,spessore,DoveDisperdo FROM precalcolate "
        ' A tipo of -1 means no type filter.
        If tipo <> CType(-1, Precalcolata.E_TIPO_PRECALCOLATA) Then
            qry &= String.Format("WHERE TIPO={0} ", CInt(tipo).ToString)
        End If
        qry &= "ORDER BY Descrizione"
        Using cmd As SqlCeCommand = connection.CreateCommand
            cmd.CommandText = qry
            Dim reader As SqlCeDataReader = cmd.ExecuteReader
            Do While reader.Read
                Dim pre As Precalcolata = New Precalcolata

                pre.Id = reader("id")
                pre.Nome = reader("descrizione")
                pre.GUID = reader("guid")
                pre.Codice = reader("codice")
                pre.dataModifica = reader("datamodifica")
                ' Only valore and Uunica are checked for DBNull. A null there leaves the element's
                ' default value.
                If reader("valore") IsNot DBNull.Value Then
                    pre.U = reader("valore")
                End If
                If reader("Uunica") IsNot DBNull.Value Then
                    pre.Uunica = reader("Uunica")
                End If
                pre.Spessore = reader("spessore")
                pre.DisperdeVerso = reader("DoveDisperdo")
                Me.Add(pre)
                pre = Nothing
            Loop
            reader.Close()
        End Using
        If DoClose Then connection.Close()
    End Sub

    ''' <summary> recupera la Precalcolata da database e aggiorna la collezione corrente, recupera solo pochi dati (id,nome,data,guid), Usata solo per la sincronizzazione verso il cloud </summary>
    ''' <param name="nomeDb">   nome database </param>
    ''' <param name="usaData">usa la data</param>
    ''' <param name="dataModifica">  data </param>
    ''' <param name="solosync">  solo quelle con sync<>0 </param>
    ''' <remarks></remarks>
    Public Sub RetrieveFromDBFastLite(nomeDb As String, usaData As Boolean, dataModifica As Date, solosync As Boolean)
        On Error Resume Next
        Me.Clear()
        Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDb)

        Dim qry As String = "SELECT id,descrizione,guid,datamodifica FROM precalcolate"
        If usaData Then
            ' The date is written as month/day/year with a 24-hour time and compared with
            ' datamodifica as a literal.
            qry &= String.Format(" WHERE (((Precalcolate.[datamodifica])>'{0}'))", dataModifica.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))
        End If
        If solosync Then
            ' The placeholder is filled below. It becomes AND after the date filter, or WHERE when
            ' it is the only condition. Example: both flags set give "... WHERE (...) AND
            ' sync<>0".
            qry &= " {0} sync<>0"
        End If
        If usaData Then
            qry = String.Format(qry, "AND")
        Else
            qry = String.Format(qry, "WHERE")
        End If
        qry &= " ORDER BY Descrizione"

        Using cmd As SqlCeCommand = conn.CreateCommand
            cmd.CommandText = qry

            Dim reader As SqlCeDataReader = cmd.ExecuteReader
            Do While reader.Read
                Dim pree As Precalcolata = New Precalcolata

                pree.Id = reader("id")
                pree.Nome = reader("descrizione")
                pree.GUID = reader("guid")
                pree.dataModifica = reader("datamodifica")
                Me.Add(pree)
                pree = Nothing
            Loop
            reader.Close()
        End Using
        conn.Close()
    End Sub

    ''' <summary>  restituisce l'elenco dei codici e dei nomi delle Precalcolate da Database </summary>
    ''' <param name="nomeDB"> nome database</param>
    ''' <param name="ToLow"> true per minuscolo </param>
    ''' <param name="connection">  se != Nothing usa la connessione esistente altrimenti ne apre una di nuova</param>
    ''' <param name="listaCodici">  in ritorno conterrà i codici delle precalcolate nell'ordine della lista restituita</param>
    ''' <returns> la lista dei nomi delle precalcolate nell'ordine della lista dei codici</returns>
    ''' <remarks></remarks>
    Public Shared Function GetListaNomi(nomeDB As String, Optional ToLow As Boolean = False,
                                        Optional connection As SqlCeConnection = Nothing, Optional ByRef listaCodici As List(Of String) = Nothing) As List(Of String)
        On Error Resume Next
        Dim lista As List(Of String) = New List(Of String)

        Dim closeCnn As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomeDB)
            closeCnn = True
        End If
        If connection Is Nothing OrElse connection.State = Data.ConnectionState.Closed OrElse connection.State = Data.ConnectionState.Broken Then
            Return lista
        End If
        ' listaCodici is replaced, not filled. When the connection is unusable the function
        ' returns before this line, so the caller's list is left as it was.
        listaCodici = New List(Of String)
        Using cmd As SqlCeCommand = connection.CreateCommand
            cmd.CommandText = "SELECT codice,Descrizione FROM Precalcolate"
            Dim reader As SqlCeDataReader = cmd.ExecuteReader
            ' Codes and names are added in the same step, so index i of both lists refers to the
            ' same row.
            Do While reader.Read
                listaCodici.Add(reader(0).ToString)
                lista.Add(reader(1).ToString)
            Loop
            reader.Close()
        End Using
        If ToLow Then
            lista = lista.ConvertAll(Function(p As String) p.ToLower)
            listaCodici = listaCodici.ConvertAll(Function(p As String) p.ToLower)
        End If
        If closeCnn Then connection.Close()
        Return lista
    End Function

    ''' <summary> iniezione di una Precalcolata in database, questa interfaccia serve a generalizzare e poter inserire le Precalcolate sia
    ''' con un db dedicato che inserimenti nel database del progetto corrente </summary>
    ''' <param name="elemento">       l'elemento da iniettare</param>
    ''' <param name="nomedb">       nome del database</param>
    ''' <param name="overWrite">     true se devono sovrascrivere eventuali Precalcolate già presente con lo stesso GUID</param>
    ''' <param name="NuovoID">    nuovo Id della Precalcolata</param>
    ''' <param name="NomeElemento">  nuovo nome della Precalcolata</param>
    ''' <param name="connection"> connessione attiva  al database</param>
    ''' <remarks></remarks>
    Public Shared Function IniettaElemento(elemento As Precalcolata, nomedb As String, overWrite As Boolean, ByRef NuovoID As Integer, ByRef NomeElemento As String, Optional connection As SqlCeConnection = Nothing) As Boolean
        On Error Resume Next
        If elemento Is Nothing Then
            NuovoID = 0
            Return False
        End If
        Dim mustClose As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomedb)
            mustClose = True
        End If
        If Not overWrite Then
            Dim nome As String
            Dim iCont As Integer
            Dim OkSbrigati As Boolean
            Dim lista As List(Of String) = GetListaNomi(nomedb, False, connection)
' Jumping back here restarts the While with the incremented counter, because OkSbrigati is still
' false. The whole name list is scanned again for the new candidate.
Repeat:
            While Not OkSbrigati
                ' The suffix is built as " (n)" and compared in lower case. Example: with "Muro"
                ' and "muro (1)" already saved, the element becomes "Muro (2)".
                nome = elemento.Nome + IIf(iCont > 0, " (" & iCont.ToString & ")", "")
                nome = nome.ToLower
                If Not lista Is Nothing Then
                    For i As Integer = 0 To lista.Count - 1
                        If nome = lista.Item(i).ToLower Then
                            iCont += 1
                            ' After 300 clashes the rename is skipped and the original name is
                            ' kept. The element still gets a new id, GUID and code below.
                            If iCont > 300 Then GoTo Uscire
                            GoTo Repeat
                        End If
                    Next
                End If
                OkSbrigati = True
            End While
            elemento.Nome += IIf(iCont > 0, " (" & iCont.ToString & ")", "")
Uscire:
            ' With id 0, a fresh GUID and a code derived from that GUID, writeOnDB stores the
            ' element as a new record instead of overwriting the one it came from.
            elemento.Id = 0
            elemento.GUID = System.Guid.NewGuid.ToString
            elemento.Codice = "PREC_" + elemento.GUID
        Else
            overWrite = True
        End If
        ' Every element injected through this path is marked Cloud before it is written.
        elemento.Cloud = True
        elemento.writeOnDB(nomedb, overWrite, True, connection)

        NuovoID = elemento.Id
        NomeElemento = elemento.Nome

        If mustClose Then connection.Close()
        Return True
    End Function

    ''' <summary> iniezione di una Precalcolata locale in database, per le importazioni locali </summary>
    ''' <param name="elemento">       l'elemento da iniettare</param>
    ''' <param name="nomedb">       nome del database</param>
    ''' <param name="NuovoID">    nuovo Id della Precalcolata</param>
    ''' <param name="NomeElemento">  nuovo nome della Precalcolata</param>
    ''' <param name="connection"> connessione attiva  al database</param>
    ''' <remarks></remarks>
    Public Shared Function IniettaElementoLocale(elemento As Precalcolata, nomedb As String, ByRef NuovoID As Integer, ByRef NomeElemento As String, Optional connection As SqlCeConnection = Nothing)
        On Error Resume Next
        If elemento Is Nothing Then
            NuovoID = 0
            Return False
        End If
        Dim mustClose As Boolean
        Dim codiceCliente As String = Abilitazione.CodiceCliente
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomedb)
            mustClose = True
        End If
        ' The name is normalised the same way EsisteElemento normalises it, so the existence check
        ' and the stored name agree.
        Dim nomeElem As String = ControlliStringhe.controlloStringaDaRegistrare(elemento.Nome, False)
        Dim idE As Integer
        If EsisteElemento(nomedb, nomeElem, idE, connection) Then
            Dim nome As String
            Dim iCont As Integer
            Dim OkSbrigati As Boolean
            Dim lista As List(Of String) = GetListaNomi(nomedb, True, connection)
Repeat:
            While Not OkSbrigati
                nome = nomeElem + IIf(iCont > 0, " (" & iCont.ToString & ")", "")
                nome = nome.ToLower
                If Not lista Is Nothing Then
                    For i As Integer = 0 To lista.Count - 1
                        If nome = lista.Item(i) Then
                            iCont += 1
                            ' After 30 clashes control jumps past writeOnDB. The element is not
                            ' saved, and NuovoID and NomeElemento keep whatever values the caller
                            ' passed in.
                            If iCont > 30 Then GoTo Uscire
                            GoTo Repeat
                        End If
                    Next
                End If
                OkSbrigati = True
            End While
            elemento.Nome = nomeElem + IIf(iCont > 0, " (" & iCont.ToString & ")", "")

        End If

        ' The local copy is always unprotected and gets id 0, so it is inserted as a new row.
        elemento.Protetto = False
        elemento.Id = 0

        elemento.writeOnDB(nomedb, False, False, connection)

        NuovoID = elemento.Id
        NomeElemento = elemento.Nome
        If mustClose Then connection.Close()
        Return True
Uscire:
        If mustClose Then connection.Close()
    End Function

    ''' <summary> restituisce true se esiste una Precalcolata con quel nome </summary>
    ''' <param name="nomeDb">  nome database</param>
    ''' <param name="nome">  nome da cercare</param>
    ''' <param name="id">  in ritorno contiene l'id della Precalcolata trovata</param>
    ''' <param name="connection">  connessione attiva, se != Nothing la usa altrimenti ne apre una nuova</param>
    ''' <returns>true se esiste, False altrimenti</returns>
    ''' <remarks></remarks>
    Public Shared Function EsisteElemento(nomeDb As String, nome As String, ByRef id As Integer, Optional connection As SqlCeConnection = Nothing) As Boolean
        On Error Resume Next
        Dim esiste As Boolean = False
        id = 0
        Dim mustClose As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomeDb)
            mustClose = True
        End If
        If connection Is Nothing OrElse connection.State = Data.ConnectionState.Closed OrElse connection.State = Data.ConnectionState.Broken Then
            Return False
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand
            ' Only the first matching row's id is returned. On an unusable connection the result
            ' is False and id stays 0.
            cmd.CommandText = String.Format("SELECT id FROM Precalcolate WHERE descrizione='{0}'", ControlliStringhe.controlloStringaDaRegistrare(nome, False))
            Dim rd As SqlCeDataReader = cmd.ExecuteReader
            If rd.Read Then
                esiste = True
                id = rd("id")
            End If
            rd.Close()
        End Using
        If mustClose Then connection.Close()
        Return esiste
    End Function

    ''' <summary> restituisce true se esiste una Precalcolata con quel GUID </summary>
    ''' <param name="nomeDb">  nome database </param>
    ''' <param name="guid">   GUID da cercare </param>
    ''' <param name="Nome">   in ritorno contiene il nome della Precalcolata con quel GUID, stringa vuota se non lo trova</param>
    ''' <param name="dataModifica">   in ritorno contiene la data l'ultima modifica della Precalcolata con quel GUID</param>
    ''' <returns>True se esiste, False altrimenti</returns>
    ''' <remarks></remarks>
    Public Shared Function EsisteGUID(nomeDb As String, guid As String, ByRef Nome As String, ByRef dataModifica As DateTime) As Boolean
        On Error Resume Next
        Dim esiste As Boolean = False
        Nome = ""
        Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDb)

        Using cmd As SqlCeCommand = conn.CreateCommand
            cmd.CommandText = "SELECT * FROM Precalcolate WHERE GUID=@guid"
            ' A Nothing GUID is sent as an empty string. When no row matches, dataModifica keeps
            ' the caller's value and Nome is empty.
            cmd.Parameters.AddWithValue("@guid", If(guid, ""))
            Dim reader As SqlCeDataReader = cmd.ExecuteReader
            esiste = reader.Read
            If esiste Then
                Nome = reader("descrizione")
                dataModifica = reader("DataModifica")
            End If
            reader.Close()
        End Using
        conn.Close()
        Return esiste
    End Function

    ''' <summary> restituisce l'elenco dei percorsi distinti esistenti </summary>
    ''' <param name="nomeDB">  nome database </param>
    ''' <param name="ToLow">  minuscolo </param>
    ''' <returns> la lista dei percorsi </returns>
    ''' <remarks></remarks>
    Public Shared Function GetPercorsi(nomeDB As String, Optional ToLow As Boolean = False) As List(Of String)
        On Error Resume Next
        Dim lista As List(Of String) = New List(Of String)
        Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
        Using cmd As SqlCeCommand = cnn.CreateCommand
            cmd.CommandText = "SELECT DISTINCT Percorso FROM precalcolate"
            Dim rd As SqlCeDataReader = cmd.ExecuteReader
            Do While rd.Read
                ' Null and empty paths are left out of the list.
                If rd(0) IsNot DBNull.Value AndAlso rd(0) <> "" Then
                    lista.Add(rd(0).ToString)
                End If
            Loop
            rd.Close()
            If lista.Count > 0 AndAlso ToLow Then
                lista = lista.ConvertAll(Function(p As String) p.ToLower)
            End If
        End Using
        cnn.Close()
        Return lista
    End Function

    ''' <summary> imposta il percorso di una Precalcolata </summary>
    ''' <param name="nomeDB">  nome database </param>
    ''' <param name="id">  id Precalcolata </param>
    ''' <param name="percorso">  percorso </param>
    ''' <remarks></remarks>
    Public Shared Sub SetPercorso(nomeDB As String, id As Integer, percorso As String)
        clCollezioneGenerica.SetPercorso(nomeDB, id, percorso, clCollezioneGenerica.E_TIPO.PRECALCOLATA)
    End Sub

    Public Overloads Sub Add(ByVal item As Precalcolata)
        MyBase.Add(item)
    End Sub

    Default Public Overloads Property Item(ByVal index As Integer) As Precalcolata
        Get
            Return MyBase.Item(index)
        End Get
        Set
            MyBase.Item(index) = Value
        End Set
    End Property

    Public Overloads Function Remove(ByVal item As Precalcolata) As Boolean
        Return MyBase.Remove(item)

    End Function

    ''' <summary> trova una Precalcolata dato il suo id </summary>
    ''' <param name="Id">    id da cercare </param>
    ''' <returns> restituisce l'oggetto, Nothing se non trovato </returns>
    ''' <remarks></remarks>
    Public Shadows Function Find(Id As Integer) As Precalcolata
        ' This is a linear scan, and the first element with that id is returned.
        For i As Integer = 0 To Count - 1
            If Item(i).Id = Id Then
                Return Item(i)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary> trova una Precalcolata dato il Guid </summary>
    ''' <param name="GUID">    guid da cercare </param>
    ''' <returns> restituisce l'oggetto, Nothing se non trovato </returns>
    ''' <remarks></remarks>
    Public Shadows Function Find(GUID As String) As Precalcolata
        ' The GUID comparison is an exact, case-sensitive string match.
        For i As Integer = 0 To Count - 1
            If Item(i).GUID = GUID Then
                Return Item(i)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary> rimuove la Precalcolata dalla lista </summary>
    ''' <param name="indice">  indice Precalcolata da eliminare </param>
    ''' <remarks></remarks>
    Public Overloads Sub Remove(indice As Integer)
        ' An index out of range is ignored.
        On Error Resume Next
        Remove(Item(indice))
    End Sub

    ''' <summary> verifica se è già presente una Precalcolata con quell'Id </summary>
    ''' <param name="Id">   id da ricercare </param>
    ''' <returns> true se è già presente </returns>
    ''' <remarks></remarks>
    Public Shadows Function Contains(Id As Integer) As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Item(i).Id = Id Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary> verifica se è già presente una Precalcolata con quel Guid </summary>
    ''' <param name="Guid">   guid da ricercare </param>
    ''' <returns> true se è già presente </returns>
    ''' <remarks></remarks>
    Public Shadows Function Contains(Guid As String) As Boolean
        ' The comparison is exact and case-sensitive, as in Find.
        For i As Integer = 0 To Me.Count - 1
            If Item(i).GUID = Guid Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "IXmlSerializable"

    Enum E_ORDINA_PRECAL
        Descrizione_asc = 0
        Trasmittanza_asc = 1
        id_asc = 2
        data_asc = 3
        Descrizione_desc = 4
        Trasmittanza_desc = 5
        id_desc = 6
        data_desc = 7
        spessore_asc = 8
        spessore_desc = 9
        naturale = 10
        codice_asc = 11
        codice_desc = 12
        c1_asc = 13
        c1_desc = 14
        yie_asc = 15
        yie_desc = 16
        ' named by part 016 (IG)
        ID_incr = 17
        ' named by the gbXML importer (016)
        Nome = 18
    End Enum

    ''' <summary> legge da file xml le Precalcolate e popola la collezione corrente </summary>
    ''' <param name="reader">  file di ingresso </param>
    ''' <remarks></remarks>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        ' The collection is emptied before reading, so the XML replaces its content rather than
        ' adding to it.
        Me.Clear()

        ' The stream must be positioned on a <Precalcolate> wrapper, which matches what WriteXml
        ' writes.
        reader.ReadStartElement("Precalcolate")
        ' The loop runs while the current node is named Precalcolata, so anything else ends the
        ' list.
        Do While reader.Name = "Precalcolata"
            Dim pre As New Precalcolata
            pre.ReadXml(reader)
            Me.Add(pre)
        Loop
        If reader.Name = "Precalcolate" AndAlso reader.NodeType = System.Xml.XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If
        ' This consumes one further closing tag if the reader is on one after the wrapper.
        If reader.NodeType = System.Xml.XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary> scrive in XML (file) ogni Precalcolata della collezione corrente </summary>
    ''' <param name="writer">   file di uscita </param>
    ''' <remarks></remarks>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        ' The wrapper element is written here, and ReadXml expects it.
        writer.WriteStartElement("Precalcolate")
        For Each item As Precalcolata In Me
            item.WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        ' No schema is supplied, as is usual for IXmlSerializable.
        Return Nothing
    End Function

#End Region

End Class
End Namespace
