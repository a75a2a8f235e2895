' Keeps a list of clCombustibile records and fills it from the Combustibili table of a SQL Server
' Compact database in several ways: a light scan of rows changed since a date, a full scan ordered
' by name, a query filtered by E_QUALI_COMBUSTIBILI plus an optional name search, or the set
' referenced by the generators of an Edificio's CentraliTermiche. The last two clear the list
' first, while both readFromDBFast variants append to whatever it already holds.
' readFromDBFastLite and EsisteGUID close a connection only when they fetched it themselves
' because the caller passed Nothing. Shared helpers delete rows, list names, test for a GUID and
' insert a record under a name made unique in the table. ReadXml and WriteXml wrap the records'
' own XML in a Combustibili element.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti


Partial Public Class clCollezioneCombustibili
    Inherits List(Of clCombustibile)
    Implements IXmlSerializable

    ''' <summary>
    ''' Selects the filter used by CaricaCombustibiliDaDB: TUTTI_FONDAMENTALI keeps rows with
    ''' Modificabile=0, TUTTI adds no filter, and each other value except NESSUNO requires its
    ''' matching flag column to equal 1.
    ''' </summary>
    Public Enum E_QUALI_COMBUSTIBILI
        NESSUNO = 0
        TUTTI = 1
        COMBUSTIBILE_FOSSILE = 2
        BIOMASSA = 3
        POMPACALORE_COMPRESSIONE = 4
        POMPACALORE_ASSORBIMENTO = 5
        COGENERAZIONE = 6
        TELERISCALDAMENTO = 7
        ENERGIA_ELETTRICA = 8
        TUTTI_FONDAMENTALI = 9
    End Enum

    Sub New()
        MyBase.New()
    End Sub

    Public Overloads Sub Add(item As clCombustibile)
        MyBase.Add(item)
    End Sub

    Default Public Overloads Property Item(index As Integer) As clCombustibile
        Get
            Return MyBase.Item(index)
        End Get
        Set(value As clCombustibile)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(item As clCombustibile) As Boolean
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Linear scan that returns the first record whose Id matches, or Nothing;
    ''' CaricaCombustibiliUsati relies on it to keep each Id only once.
    ''' </summary>
    Public Overloads Function Find(Id As Integer) As clCombustibile
        For I As Integer = 0 To Me.Count - 1
            If MyBase.Item(I).Id = Id Then
                Return MyBase.Item(I)
            End If
        Next
        Return Nothing
    End Function

    Public Overloads Function Find(guid As String) As clCombustibile
        For I As Integer = 0 To Me.Count - 1
            If MyBase.Item(I).GUID = guid Then
                Return MyBase.Item(I)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Exact string comparison on NomeCombustibile; the first match wins when names repeat.
    ''' </summary>
    Public Function FindTramiteNome(NomeCombustibile As String) As clCombustibile
        For I As Integer = 0 To Me.Count - 1
            If MyBase.Item(I).NomeCombustibile = NomeCombustibile Then
                Return MyBase.Item(I)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns only the first record of the category, so when several share it the others are not
    ''' reachable through this method.
    ''' </summary>
    Public Function FindTramiteCategoria(categoria As clCombustibile.E_CATEGORIA) As clCombustibile
        For I As Integer = 0 To Me.Count - 1
            If MyBase.Item(I).Categoria = categoria Then
                Return MyBase.Item(I)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The base indexer throws for an out-of-range index, and On Error Resume Next swallows that,
    ''' so a bad index silently removes nothing.
    ''' </summary>
    Public Overloads Sub Remove(indice As Integer)
        On Error Resume Next
        Me.Remove(MyBase.Item(indice))
    End Sub

    ''' <summary>
    ''' Stops at the first match; an empty list gives False.
    ''' </summary>
    Public ReadOnly Property IsCategoriaPresente(categoria As clCombustibile.E_CATEGORIA) As Boolean
        Get
            For Each comb In Me
                If comb.Categoria = categoria Then
                    Return True
                End If
            Next

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Fills only Id, GUID, name and DataModifica for rows modified on or after data. Connection is
    ''' ByRef, so a connection fetched here because the caller passed Nothing is handed back to the
    ''' caller.
    ''' </summary>
    Public Sub readFromDBFastLite(ByRef connection As System.Data.SqlServerCe.SqlCeConnection, data As DateTime)
        Dim newConnectionCreated As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            newConnectionCreated = True
        End If
        If connection.ConnectionString = "" Then
            connection = clHelperDBSqlCE.getConnection
        End If

        ' Nothing here opens the connection; a closed or broken one makes the method return with
        ' the list unchanged.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Exit Sub
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                Dim sSQL As New Text.StringBuilder
                sSQL.Append("SELECT ID,[guid],nome,datamodifica FROM Combustibili WHERE datamodifica>=@data")

                Dim where As String = ""
                cmd.CommandText = sSQL.ToString
                cmd.Parameters.Add(New SqlCeParameter("@data", SqlDbType.DateTime)).Value = data

                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                Dim comb As clCombustibile

                Do While reader.Read
                    comb = New clCombustibile

                    comb.Id = reader.GetInt32(0)
                    comb.GUID = reader.GetString(1)
                    comb.NomeCombustibile = reader.GetString(2)
                    comb.DataModifica = reader.GetDateTime(3)
                    Me.Add(comb)
                Loop
            Catch ex As Exception
                ' A failure part way through is only logged, so rows added before it stay in the
                ' list.
                LogWriter.Log.WriteException(ex)
            Finally
                ' A connection the caller supplied is left open so the caller can keep using it.
                If newConnectionCreated Then
                    connection.Close()
                End If
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Always fetches its own connection and closes it in Finally. It appends without clearing, so
    ''' a second call duplicates every record.
    ''' </summary>
    Public Sub readFromDBFast()
        Dim connection As System.Data.SqlServerCe.SqlCeConnection
        Dim newConnectionCreated As Boolean

        connection = clHelperDBSqlCE.getConnection
        newConnectionCreated = True

        If connection.ConnectionString = "" Then connection = clHelperDBSqlCE.getConnection

        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Exit Sub
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                Dim sSQL As New Text.StringBuilder
                sSQL.Append("SELECT ID,[guid],nome,datamodifica,categoria,PotereCalorifico,UM_PotereCalorifico,CO2,UM_CO2 FROM Combustibili ORDER BY Nome")

                Dim where As String = ""
                cmd.CommandText = sSQL.ToString
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                Dim comb As clCombustibile

                Do While reader.Read
                    comb = New clCombustibile
                    comb.Id = reader.GetInt32(0)
                    comb.GUID = reader.GetString(1)
                    comb.NomeCombustibile = reader.GetString(2)
                    comb.DataModifica = reader.GetDateTime(3)
                    ' GetValue returns Object and each value is converted implicitly to the
                    ' property type; a value that cannot convert ends the loop through the Catch,
                    ' keeping the rows already added.
                    comb.Categoria = reader.GetValue(4)
                    comb.PotereCalorificoInf = reader.GetValue(5)
                    comb.UM_PotereCalorifico = reader.GetValue(6)
                    comb.CO2 = reader.GetValue(7)
                    comb.UM_CO2 = reader.GetValue(8)
                    Me.Add(comb)
                Loop
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If newConnectionCreated Then
                    connection.Close()
                End If
            End Try
        End Using
    End Sub

    Public Sub CaricaCombustibiliDaDB(qualiCombustibili As E_QUALI_COMBUSTIBILI, Optional TrovaTesto As String = "")
        Dim comb As clCombustibile
        Dim sqlstring As String
        ' The list is emptied first, so after the call it holds only the query result.
        Me.Clear()

        sqlstring = "SELECT * FROM Combustibili WHERE "

        Select Case qualiCombustibili
            Case E_QUALI_COMBUSTIBILI.TUTTI_FONDAMENTALI
                sqlstring = sqlstring & "Modificabile=0"
            Case E_QUALI_COMBUSTIBILI.TUTTI
                If TrovaTesto = "" Then
                    sqlstring = sqlstring.Replace("WHERE", "")
                End If
            Case E_QUALI_COMBUSTIBILI.COMBUSTIBILE_FOSSILE
                sqlstring = sqlstring & "CombustibileFossile=1 "
            Case E_QUALI_COMBUSTIBILI.BIOMASSA
                sqlstring = sqlstring & "Biomassa=1 "
            Case E_QUALI_COMBUSTIBILI.POMPACALORE_COMPRESSIONE
                sqlstring = sqlstring & "PompaCalore_Compressione=1 "
            Case E_QUALI_COMBUSTIBILI.POMPACALORE_ASSORBIMENTO
                sqlstring = sqlstring & "PompaCalore_Assorbimento=1 "
            Case E_QUALI_COMBUSTIBILI.COGENERAZIONE
                sqlstring = sqlstring & "Cogenerazione=1 "
            Case E_QUALI_COMBUSTIBILI.TELERISCALDAMENTO
                sqlstring = sqlstring & "Teleriscaldamento=1 "
            Case E_QUALI_COMBUSTIBILI.ENERGIA_ELETTRICA
                sqlstring = sqlstring & "EnergiaElettrica=1 "
        End Select

        Dim strFormat As String
        If TrovaTesto <> "" Then
            strFormat = " WHERE nome LIKE @trovaTesto "
            If qualiCombustibili <> E_QUALI_COMBUSTIBILI.TUTTI Then
                strFormat = strFormat & " AND "
            End If
            ' Replace changes every "WHERE" in the string; the built text contains only the one
            ' keyword.
            sqlstring = Replace(sqlstring, "WHERE", strFormat)
        End If

        sqlstring = sqlstring & " ORDER BY nome"

        Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection
        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = sqlstring
                If TrovaTesto <> "" Then
                    cmd.Parameters.AddWithValue("@trovaTesto", "%" & TrovaTesto & "%")
                End If
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                Do While reader.Read
                    comb = New clCombustibile
                    ' SELECT * lets readDataFromRecord read every column of the row.
                    comb.readDataFromRecord(reader)
                    Me.Add(comb)
                Loop
                reader.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                ' The connection always comes from the helper here, so it is closed whether or not
                ' the query succeeded.
                connection.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the fuels named by the generators of each CentraleTermica, skipping
    ''' Fittizio ones when skipCentraliFittizie is set. Duplicates are dropped by Id. With
    ''' EnergiaElettricaPerForza, the record named "Energia elettrica" is added when no collected
    ''' record has that category. On Error Resume Next means a failing step is skipped rather than
    ''' stopping the load.
    ''' </summary>
    Public Sub CaricaCombustibiliUsati(edificio As Edificio.Edificio, skipCentraliFittizie As Boolean, Optional EnergiaElettricaPerForza As Boolean = False, Optional skipCombUtente As Boolean = False)
        On Error Resume Next
        Dim Trovato As Boolean

        Me.Clear()

        ' Exits before any connection is fetched, leaving the list empty.
        If edificio Is Nothing OrElse edificio.CentraliTermiche.Count = 0 Then
            Exit Sub
        End If

        ' One connection is shared by every plant's load and the forced lookup, and it is closed
        ' once at the end.
        Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection
        For Each ct In edificio.CentraliTermiche
            If ct.Fittizio AndAlso skipCentraliFittizie Then
                Continue For
            End If
            Call CaricaCombustibiliUsati(ct, connection, skipCombUtente)
        Next
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Categoria = clCombustibile.E_CATEGORIA.Energia_elettrica Then Trovato = True
        Next
        If EnergiaElettricaPerForza AndAlso Trovato = False Then
            Dim mycomb As New clCombustibile
            mycomb.readFromDB("Energia elettrica", connection)
            Me.Add(mycomb)
        End If
        connection.Close()

    End Sub

    ''' <summary>
    ''' Reads one record per generator through the shared connection and adds it only when its Id is
    ''' not already in the list. With escludiCombUtente, records whose Modificabile is True are left
    ''' out.
    ''' </summary>
    Private Sub CaricaCombustibiliUsati(ct As cl_CentraleTermica, connection As System.Data.SqlServerCe.SqlCeConnection, Optional escludiCombUtente As Boolean = False)
        On Error Resume Next
        If ct Is Nothing OrElse ct.generatori_XML Is Nothing OrElse ct.generatori_XML.Count = 0 Then
            Exit Sub
        End If

        Dim comb As clCombustibile

        For i As Integer = 0 To ct.generatori_XML.Count - 1
            comb = New clCombustibile
            comb.readFromDB(ct.generatori_XML(i).Combustibile, connection)
            If Me.Find(comb.Id) Is Nothing Then
                If (escludiCombUtente AndAlso comb.Modificabile) Then Continue For
                Me.Add(comb)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Because errors are ignored, this always returns a new object even when the read fails.
    ''' Passing Nothing leaves the choice of connection to clHelperDBSqlCE.
    ''' </summary>
    Public Shared Function RetrieveFromDB(id As Integer) As clCombustibile
        On Error Resume Next
        Dim comb As New clCombustibile()
        comb.readFromDB(id, Nothing)

        Return comb
    End Function

    ''' <summary>
    ''' True when clHelperDBSqlCE.Elimina returns a count above zero for that Id in Combustibili.
    ''' </summary>
    Public Shared Function Elimina(connection As SqlCeConnection, id As Integer) As Boolean
        Return clHelperDBSqlCE.Elimina(connection, "Combustibili", id) > 0
    End Function

    Public Shared Function GetListaNomi(connection As SqlCeConnection) As List(Of String)
        Dim l As List(Of String)
        l = clHelperDBSqlCE.getLista(connection, "Combustibili", "nome")
        Return l
    End Function

    ''' <summary>
    ''' Writes elemento to the database. Without overWrite it is stored as a copy under a name
    ''' unused in the table. Existing names are compared in lower case, adding " (i)" with i rising
    ''' from 0. Example: with "gasolio" and "Gasolio (1)" present, "Gasolio" is tried as "gasolio"
    ''' (taken), then "gasolio (1)" (taken), then "gasolio (2)" (free), giving "Gasolio (2)". The
    ''' outcome is judged by whether writeOnDB set a positive Id.
    ''' </summary>
    Public Shared Function IniettaElemento(elemento As clCombustibile, nomedb As String, overWrite As Boolean,
                 ByRef NuovoID As Integer,
                 ByRef NomeElemento As String) As Boolean

        On Error Resume Next

        Dim isnuovo As Boolean

        If elemento Is Nothing Then
            NuovoID = 0
            Return False
        End If

        If overWrite = False Then
            Dim nuovoNome As String
            Dim i As Integer = 0
            Dim listanomi As List(Of String)
            ' If the name list comes back as Nothing, no comparison is made and the name stays as
            ' given.
            listanomi = clCollezioneCombustibili.GetListaNomi(Nothing)
            Do
                nuovoNome = elemento.NomeCombustibile & IIf(i > 0, " (" & i.ToString & ")", "")
                nuovoNome = nuovoNome.ToLower
                If Not listanomi Is Nothing Then
                    For j As Integer = 0 To listanomi.Count - 1
                        If nuovoNome = listanomi.Item(j).ToLower Then
                            i = i + 1
                            ' Caps the search, so the loop ends once i passes 300 even if every
                            ' name tried was taken.
                            If i > 300 Then
                                Exit Do
                            Else
                                GoTo new_name
                            End If
                        End If
                    Next
                End If
                Exit Do
new_name:
            Loop

            elemento.NomeCombustibile = elemento.NomeCombustibile & IIf(i > 0, " (" & i.ToString & ")", "")
            ' Clearing Id and issuing a new GUID and Codice keeps the copy from sharing identity
            ' with the record it came from.
            elemento.Id = 0
            elemento.GUID = Guid.NewGuid().ToString()
            elemento.Codice = String.Format("COMB_{0}", elemento.GUID)
        Else
            ' isnuovo is passed to writeOnDB as True only on the overWrite path.
            isnuovo = True
        End If

        elemento.writeOnDB(Nothing, isnuovo, False)

        NuovoID = elemento.Id
        NomeElemento = elemento.NomeCombustibile
        Return NuovoID > 0

    End Function

    ''' <summary>
    ''' True when a row with the given GUID exists, returning its name and DataModifica through the
    ''' ByRef arguments. Nome is reset to "" first, but datalocale keeps its incoming value when no
    ''' row is found. A Nothing guid is sent as an empty string.
    ''' </summary>
    Public Shared Function EsisteGUID(connection As System.Data.SqlServerCe.SqlCeConnection, guid As String, ByRef Nome As String, ByRef datalocale As DateTime) As Boolean
        Dim res As Boolean = False
        Dim privateConnection As Boolean

        Nome = ""

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            privateConnection = True
        End If

        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            res = False
        Else
            Using cmd As SqlCeCommand = connection.CreateCommand
                Try
                    cmd.CommandText = "SELECT nome,DataModifica,GUID FROM Combustibili WHERE GUID=@guid"
                    cmd.Parameters.AddWithValue("@guid", If(guid, ""))
                    Dim reader As SqlCeDataReader = cmd.ExecuteReader
                    If reader.Read Then
                        res = True
                        Nome = reader.GetString(0)
                        datalocale = reader.GetDateTime(1)
                    End If
                    reader.Close()
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                    If privateConnection Then
                        connection.Close()
                    End If
                End Try
            End Using
        End If

        Return res

    End Function

    ''' <summary>
    ''' Returning Nothing is the usual IXmlSerializable answer when no schema is provided.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Skips to the first node if the reader sits on none, then reads only when it stands on a
    ''' Combustibili element. It adds one record for each consecutive ArchivioCombustibili element,
    ''' and the loop depends on clCombustibile.ReadXml moving the reader past each one. Errors are
    ''' skipped, not raised.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        If reader.Name = "" Then reader.Read()
        If reader.Name = "Combustibili" Then
            reader.ReadStartElement("Combustibili")

            Do While (reader.Name = "ArchivioCombustibili")
                Dim comb As New clCombustibile
                comb.ReadXml(reader)
                Me.Add(comb)
            Loop

            If reader.Name = "" And (reader.NodeType = System.Xml.XmlNodeType.EndElement) Then
                reader.ReadEndElement()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Writes the Combustibili wrapper that ReadXml looks for, with each record writing its own
    ''' element inside it in list order.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Combustibili")
        For i As Integer = 0 To Me.Count - 1
            Me.Item(i).WriteXml(writer)
        Next
        writer.WriteEndElement() 'colleczione_combustibili
    End Sub

End Class
