' Keeps a list of storage batteries loaded from the BatterieAccumulo table of a SQL Server CE
' database and offers lookups over it. The instance loaders append rows to the list itself, and
' the shared helpers build throwaway instances to produce name lists, fill a combo box or check
' whether a GUID is already stored. The sort flags must be set before readFromDB runs, because
' that is when they are turned into the ORDER BY clause. Each loader opens and closes its own
' connection when given Nothing; otherwise it leaves the caller's connection open.
Imports System.Text
Imports TERMOLOG.Strumenti

Namespace Elementi
    Public Class clCollezione_BatterieAccumulo
        Inherits List(Of clBatteriaAccumulo)

        Public ReadOnly Property lastCreatedID As Integer
            Get
                ' Errors inside the loop are skipped rather than raised, so a failing element just
                ' leaves the current best.
                On Error Resume Next
                Dim lastID As Integer
                ' Only records modified after this floor count, so an empty list or a list of
                ' older records returns 0; on equal dates the first one found wins.
                Dim lastDate As Date = #1/1/1990#
                For i As Integer = 0 To Me.Count - 1
                    If Me(i).DataModifica > lastDate Then
                        lastDate = Me(i).DataModifica
                        lastID = Me(i).idDB
                    End If
                Next
                Return lastID
            End Get
        End Property
        ''' <summary>
        ''' The four sort flags are checked in order inside readFromDB and the last true one wins,
        ''' so OrdinaData overrides the other three.
        ''' </summary>
        Property OrdinaMarcaModello As Boolean
        Property OrdinaMarcaSupEsterna As Boolean
        Property OrdinaMarcaGradoRendimento As Boolean
        Property OrdinaData As Boolean
        Public Sub readFromDB(ByRef connection As SqlServerCe.SqlCeConnection, ByVal _trova As String, ByVal _preferito As Boolean, ByVal _filtro As Boolean, ByVal _valoreFiltroCap As Single, ByVal _valoreFiltroPot As Single, Optional ByVal ordine As String = " ASC")
            Dim chiudiConnessione As Boolean
            ' A connection created here is closed in the Finally; a connection passed in by the
            ' caller is left open.
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection
                chiudiConnessione = True
            End If
            ' A connection with an empty connection string is replaced, and because the parameter
            ' is ByRef the caller receives the new object.
            If connection.ConnectionString = "" Then
                connection = clHelperDBSqlCE.getConnection
            End If

            ' Nothing is loaded unless the connection is already open, and the list stays
            ' unchanged.
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed Then
                Exit Sub
            End If

            If connection.State = ConnectionState.Broken Then
                Exit Sub
            End If

            Using Comando As SqlServerCe.SqlCeCommand = connection.CreateCommand
                Try
                    Dim _sql As New StringBuilder
                    _sql.Append("SELECT * FROM BatterieAccumulo ")
                    If _preferito = True Then
                        _sql.Append("WHERE preferita<>0 ")
                        ' The search text is wrapped in % wildcards, so "pro" matches any model
                        ' that contains it.
                        If _trova.Trim <> "" Then
                            _sql.Append("AND modello LIKE @trova ")
                            Comando.Parameters.Add(New SqlServerCe.SqlCeParameter("@trova", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                        End If
                    Else
                        If _trova.Trim <> "" Then
                            _sql.Append("WHERE modello LIKE @trova")
                            Comando.Parameters.Add(New SqlServerCe.SqlCeParameter("@trova", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                        End If
                    End If

                    If _filtro = True Then
                        ' The spaces around WHERE matter: the table name ends with a space, so a
                        ' WHERE added above is always found and the filter joins with AND.
                        If _sql.ToString.Contains(" WHERE ") Then
                            _sql.Append(" AND ")
                        Else
                            _sql.Append(" WHERE ")
                        End If
                        ' Str always writes a dot as the decimal separator and puts a leading
                        ' space before positive numbers, which Trim removes; 2.5 becomes
                        ' "capacita< 2.5" whatever the culture.
                        _sql.Append(" capacita< " & Str(_valoreFiltroCap).Trim)
                        _sql.Append(" AND potenza< " & Str(_valoreFiltroPot).Trim)
                    End If

                    Dim ordinamento As String = ""
                    If OrdinaMarcaModello Then
                        ordinamento = "marca {0},modello {0}"
                    End If
                    If OrdinaMarcaSupEsterna Then
                        ordinamento = "marca {0},capacita {0}"
                    End If
                    If OrdinaMarcaGradoRendimento Then
                        ordinamento = "marca {0},potenza {0}"
                    End If
                    If OrdinaData Then
                        ordinamento = " datamodifica {0}"
                    End If
                    If ordinamento <> "" Then
                        Dim direzione As String = " ASC"
                        If ordine IsNot Nothing AndAlso ordine.Trim.ToUpper = "DESC" Then direzione = " DESC"
                        ' The {0} slots receive the direction, so ordine "desc" gives "marca
                        ' DESC,modello  DESC"; any value other than DESC sorts ascending.
                        ordinamento = String.Format(ordinamento, direzione)
                        _sql.Append(" ORDER BY " & ordinamento)
                    End If

                    Comando.CommandText = _sql.ToString
                    Dim dataReader As SqlServerCe.SqlCeDataReader = Comando.ExecuteReader
                    Dim collector As clBatteriaAccumulo
                    ' Rows are appended to this list without clearing it first, so calling this
                    ' twice doubles the entries.
                    Do While dataReader.Read
                        collector = New clBatteriaAccumulo
                        collector.readDataFromRecord(dataReader)
                        Me.Add(collector)
                    Loop

                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)

                Finally
                    If chiudiConnessione Then connection.Close()
                End Try
            End Using
        End Sub

        Public Sub readFromDBFastLite(ByRef connection As SqlServerCe.SqlCeConnection,
                                      ByVal data As Date)
            Dim chiudiConnessione As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection
                chiudiConnessione = True
            End If
            If connection.ConnectionString = "" Then
                connection = clHelperDBSqlCE.getConnection
            End If

            If connection Is Nothing OrElse connection.State = ConnectionState.Closed Then
                Exit Sub
            End If

            If connection.State = ConnectionState.Broken Then
                Exit Sub
            End If

            Using Comando As SqlServerCe.SqlCeCommand = connection.CreateCommand
                Try
                    Dim _sql As New StringBuilder
                    ' Only six columns are read, so the other properties of each battery keep
                    ' their defaults.
                    _sql.Append("SELECT ID,[guid],marca,modello,descrizione,dataModifica FROM BatterieAccumulo ")
                    ' Rows are selected by dataultimamodifica, while the date stored on each item
                    ' comes from dataModifica.
                    _sql.Append("WHERE dataultimamodifica>=@data")

                    Dim ordinamento As String = ""

                    Comando.CommandText = _sql.ToString
                    Comando.Parameters.Add(New SqlServerCe.SqlCeParameter("@data", SqlDbType.DateTime)).Value = data
                    Dim dataReader As SqlServerCe.SqlCeDataReader = Comando.ExecuteReader
                    Dim collector As clBatteriaAccumulo
                    ' GetString and GetDateTime throw on NULL columns; that ends the loop through
                    ' the Catch and keeps the rows read so far.
                    Do While dataReader.Read
                        collector = New clBatteriaAccumulo
                        collector.idDB = dataReader.GetInt32(0)
                        collector.GUID = dataReader.GetString(1)
                        collector.Marca = dataReader.GetString(2)
                        collector.Modello = dataReader.GetString(3)
                        collector.Descrizione = dataReader.GetString(4)
                        collector.DataModifica = dataReader.GetDateTime(5)
                        Me.Add(collector)
                    Loop

                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)

                Finally
                    If chiudiConnessione Then connection.Close()
                End Try
            End Using
        End Sub
        ''' <summary>
        ''' Returns "Marca Modello" strings sorted by brand and then model, optionally lowercased;
        ''' any error simply leaves the list shorter.
        ''' </summary>
        Public Shared Function GetListaNomi(Optional ToLow As Boolean = False) As List(Of String)
            GetListaNomi = New List(Of String)
            On Error Resume Next
            Dim lista As New clCollezione_BatterieAccumulo
            lista.OrdinaMarcaModello = True
            lista.readFromDB(Nothing, "", False, False, 0, 0, " ASC")
            For Each batt In lista
                Dim nome As String = String.Format("{0} {1}", batt.Marca, batt.Modello)
                If ToLow Then nome = nome.ToLower
                GetListaNomi.Add(nome)
            Next
        End Function
        ''' <summary>
        ''' Nome is cleared on entry, and datalocale is only written when a row is found, so on a
        ''' miss it keeps the caller's value.
        ''' </summary>
        Public Shared Function EsisteGUID(ByRef connection As SqlServerCe.SqlCeConnection, guid As String, ByRef Nome As String, ByRef datalocale As Date) As Boolean
            EsisteGUID = False
            Nome = ""
            Dim chiudiConnessione As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection
                chiudiConnessione = True
            End If

            ' An empty guid or a connection that is not open gives False without querying.
            If guid = "" OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed Then
                Return False
            End If

            If connection.State = ConnectionState.Broken Then
                Return False
            End If

            Using Comando As SqlServerCe.SqlCeCommand = connection.CreateCommand
                Try
                    Comando.CommandText = "SELECT marca,modello,dataultimamodifica FROM [BAtterieAccumulo] WHERE [GUID]=@_c1"
                    Comando.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = guid
                    Dim dataReader As SqlServerCe.SqlCeDataReader = Comando.ExecuteReader
                    ' Only the first matching row is read, so duplicate GUIDs report the first one
                    ' the reader returns.
                    If dataReader.Read Then
                        EsisteGUID = True
                        Nome = dataReader.GetString(0) & " " & dataReader.GetString(1)
                        datalocale = dataReader.GetDateTime(2)
                    End If
                    dataReader.Close()
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)

                Finally
                    If chiudiConnessione Then connection.Close()
                End Try
            End Using
        End Function
        'Carica le batterie in un comboBoxEx con il DataValue (texto) numerico
        Public Shared Sub BatterieArchivio(cmbDaRiempire As DevComponents.DotNetBar.Controls.ComboBoxEx,
                                           Optional PiuDati As Boolean = False)
            'inserimento nel comboBox e nel DV
            On Error Resume Next
            ' A fresh collection on its own connection is loaded and sorted by brand and model,
            ' and items are added to the combo without clearing it first.
            Dim collezioneBatterie As New clCollezione_BatterieAccumulo
            collezioneBatterie.OrdinaMarcaModello = True
            collezioneBatterie.readFromDB(Nothing, "", False, False, 0, 0, " ASC")
            For Each batteria As clBatteriaAccumulo In collezioneBatterie
                Dim _elementoCombo As New TERMOLOG.Strumenti.clElementoCombo
                If PiuDati Then
                    ' Argument 3 inserts " ▪ " before the C, for example "Marca - Modello ▪ C =
                    ' 5.00 kWh", with N2 using the current culture's separators.
                    _elementoCombo.Text = String.Format("{0} - {1}{3}C = {2} kWh", batteria.Marca, batteria.Modello, batteria.Capacita.ToString("N2"), " ▪ ")
                Else
                    _elementoCombo.Text = String.Format("{0} - {1}", batteria.Marca, batteria.Modello)
                End If
                ' The Campo slots carry capacity, power, brand, model and efficiency, so other
                ' code can read them from the selected item without going back to the database.
                _elementoCombo.Id = batteria.idDB
                _elementoCombo.Campo1 = batteria.Capacita
                _elementoCombo.Campo2 = batteria.Potenza
                _elementoCombo.Campo3 = batteria.Marca
                _elementoCombo.Campo4 = batteria.Modello
                _elementoCombo.Campo5 = batteria.Efficienza
                cmbDaRiempire.Items.Add(_elementoCombo)
            Next
        End Sub
        ''' <summary>
        ''' This member and the ones below hide the List(Of T) members of the same name and just
        ''' pass through to the base list.
        ''' </summary>
        Public Overloads Sub Add(ByVal item As clBatteriaAccumulo)
            MyBase.Add(item)
        End Sub

        Default Public Overloads Property Item(ByVal index As Integer) As clBatteriaAccumulo
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As clBatteriaAccumulo)
                MyBase.Item(index) = value
            End Set
        End Property

        Public Overloads Function Remove(ByVal item As clBatteriaAccumulo) As Boolean
            Return MyBase.Remove(item)
        End Function
        ''' <summary>
        ''' Linear scan that returns the first battery with this idDB, or Nothing when none matches.
        ''' </summary>
        Public Overloads Function Find(ByVal Id As Integer) As clBatteriaAccumulo
            For i As Integer = 0 To Me.Count - 1
                If Me(i).idDB = Id Then
                    Return Me(i)
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Linear scan that returns the first battery with this GUID, or Nothing when none matches.
        ''' </summary>
        Public Overloads Function Find(ByVal guid As String) As clBatteriaAccumulo
            For i As Integer = 0 To Me.Count - 1
                If Me(i).GUID = guid Then
                    Return Me(i)
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' An index out of range is silently ignored.
        ''' </summary>
        Public Overloads Sub Remove(ByVal indice As Integer)
            On Error Resume Next
            ' Removal goes through Remove(item), which deletes the first matching occurrence, so
            ' the same object stored at an earlier position is removed there instead.
            Me.Remove(Me(indice))
        End Sub
    End Class
End Namespace
