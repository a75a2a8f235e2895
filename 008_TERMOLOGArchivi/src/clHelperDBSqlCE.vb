Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

''' <summary>
''' Shared helpers for SQL Server Compact files. Methods using On Error Resume Next report failure
''' through their return value or the connection state and never throw to the caller.
''' </summary>
Public Class clHelperDBSqlCE

    ''' <summary>
    ''' crea la stringa di connessione al file del database senza scrittura
    ''' </summary>
    Public Shared Function getConnectionString() As String
        On Error Resume Next
        Return getConnectionString(Programma.Nome_db)
    End Function

    Public Shared Function getConnectionStringWrite() As String
        On Error Resume Next
        Return getConnectionStringWrite(Programma.Nome_db)
    End Function

    Public Shared Function getConnectionString(ByVal nomedb As String) As String
        On Error Resume Next
        ' The read and write variants build the same string, so the write variant differs only in
        ' the call to ClGlobal.DBApertoInScrittura.
        Return String.Format("Data Source={0};Persist Security Info=False;SSCE:Max Buffer Size=131072", nomedb)
    End Function

    Public Shared Function getConnectionStringWrite(ByVal nomedb As String) As String
        On Error Resume Next
        ' The write flag is recorded only for the main database file. For any other file, this
        ' behaves exactly like getConnectionString.
        If nomedb = ClGlobal.File_DB Then
            ClGlobal.DBApertoInScrittura()
        End If
        Return String.Format("Data Source={0};Persist Security Info=False;SSCE:Max Buffer Size=131072", nomedb)
    End Function

    ''' <summary>
    ''' crea la connessione al file appropriato definito nella stringa di connessione
    ''' </summary>
    Public Shared Function getConnection() As SqlCeConnection
        On Error Resume Next
        Dim stringaDiConnessione As String = getConnectionString()
        ' The object is created before opening, so a failed Open still returns a closed connection
        ' rather than Nothing. Callers must check State.
        Dim ConnessioneDB As New SqlCeConnection
        ApriConnessione(ConnessioneDB, stringaDiConnessione)
        Return ConnessioneDB
    End Function

    Public Shared Function getConnectionWrite() As SqlCeConnection
        On Error Resume Next
        Dim stringaDiConnessione As String = getConnectionStringWrite()
        Dim ConnessioneDB As New SqlCeConnection
        ApriConnessione(ConnessioneDB, stringaDiConnessione)
        Return ConnessioneDB
    End Function

    Public Shared Function getConnection(ByVal nomedb As String) As SqlCeConnection
        On Error Resume Next
        Dim stringaDiConnessione As String = getConnectionString(nomedb)
        Dim ConnessioneDB As New SqlCeConnection
        ApriConnessione(ConnessioneDB, stringaDiConnessione)
        Return ConnessioneDB
    End Function

    Public Shared Function getConnectionWrite(ByVal nomedb As String) As SqlCeConnection
        On Error Resume Next
        Dim stringaDiConnessione As String = getConnectionStringWrite(nomedb)
        Dim ConnessioneDB As New SqlCeConnection
        ApriConnessione(ConnessioneDB, stringaDiConnessione)
        Return ConnessioneDB
    End Function


    ''' <summary>
    ''' nomeDB is a file name, not a connection string. A passed-in connection object is reused with
    ''' a new string, and Nothing gets a new one.
    ''' </summary>
    Public Shared Function ApriConnessione(ByRef cnn As SqlCeConnection, ByVal nomeDB As String, Optional Scrivi As Boolean = False) As Boolean
        On Error Resume Next

        If Scrivi Then
            If cnn Is Nothing Then
                cnn = getConnectionWrite(nomeDB)
            Else
                ApriConnessione(cnn, getConnectionStringWrite(nomeDB))
            End If
        Else
            If cnn Is Nothing Then
                cnn = getConnection(nomeDB)
            Else
                ApriConnessione(cnn, getConnectionString(nomeDB))
            End If
        End If

        ' If cnn is still Nothing, the error here is skipped and the function returns False.
        Return cnn.State <> ConnectionState.Closed

    End Function

    Private Shared Function ApriConnessione(ByRef cnn As SqlCeConnection, ByVal cnnString As String) As Boolean
        On Error Resume Next
        cnn.ConnectionString = cnnString
        cnn.Open()
        Return cnn.State <> ConnectionState.Closed
    End Function

    Public Shared Function ChiudiDB(ByRef cnn As SqlCeConnection) As Boolean
        On Error Resume Next

        ' Nothing counts as already closed.
        If cnn Is Nothing Then Return True

        cnn.Close()

        Return cnn.State = ConnectionState.Closed
    End Function


    Public Shared Function TestaArchivioSDF(ByVal nomedb As String) As Boolean
        On Error Resume Next
        ' Any error, such as a missing file, leaves ret False, so it is logged as KO like a failed
        ' Verify.
        Dim DB As New SqlCeEngine(String.Format("Data Source={0};Persist Security Info=False;SSCE:Max Buffer Size=131072", nomedb))
        Dim ret As Boolean = DB.Verify
        DB.Dispose()
        If Not ret Then
            LogWriter.Log.WriteMessage("TEST ARCHIVIO SDF KO: " & nomedb, TraceEventType.Error)
        End If
        Return ret
    End Function


    ''' <summary>
    ''' torna true se il file nominato è effettivamente un file di SQL Ce
    ''' </summary>
    ''' <param name="n">nome del file da verificare</param>
    Public Shared Function isSDF(ByVal n As String) As Boolean
        On Error Resume Next
        ' This string bypasses ApriConnessione, so opening a file for this test never marks the
        ' database as open for writing.
        Dim strConnection As String = "Data Source={0};Persist Security Info=False;max database size=1000;"
        strConnection = String.Format(strConnection, n)
        Dim Connection As New SqlCeConnection(strConnection)
        Connection.Open()
        ' The test is whether the constructor or Open raised an error. The connection is closed
        ' only if it actually opened.
        isSDF = (Err.Number = 0)
        If isSDF Then
            Connection.Close()
        End If
    End Function


    ''' <summary>
    ''' Elimina una riga da una tabella.
    ''' </summary>
    ''' <param name="connection">l'eventuale connessione al db che ci viene passata, altrimenti ne crea una nuova</param>
    ''' <param name="tabella">tabella a cui fare riferimento</param>
    ''' <param name="_id">valore della chiave primaria identificante la riga da eliminare</param>
    ''' <returns>torna il numero di righe eliminate (1 se qualcosa è andato a buon fine)</returns>
    Public Shared Function Elimina(ByVal connection As SqlCeConnection, ByVal tabella As String, _id As Integer) As Integer

        ' creata marks ownership: only a connection opened here is closed here, and a caller's
        ' connection is left open.
        Dim creata As Boolean
        If connection Is Nothing Then
            connection = getConnection()
            creata = True
        End If

        Dim RigheEliminate As Integer
        ' A failed open returns 0 without logging, the same as when no row matched.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return 0
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand

            Try
                ' The table name is bracket-quoted with any ] doubled, so the name cannot close
                ' the identifier early. The id always goes in as a parameter.
                cmd.CommandText = String.Format("DELETE FROM [{0}] WHERE [id]=@_c1", Replace(tabella, "]", "]]"))
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                RigheEliminate = cmd.ExecuteNonQuery
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If creata Then
                    connection.Close()
                End If
            End Try

        End Using
        ' 0 means no matching row or an error that was logged.
        Return RigheEliminate
    End Function

    ''' <summary>
    ''' imposta o toglie il preferito dell'item.
    ''' </summary>
    ''' <param name="connection">connessione al db ove è la tabella. se passato null la creiamo qui.</param>
    ''' <param name="tabella">nome della tabella</param>
    ''' <param name="_id">id dell'item</param>
    ''' <param name="valore">se passiamo un valore, lo imposta, altrimenti inverte lo stato preferito</param>
    ''' <returns>numero di righe modificate</returns>
    Public Shared Function Preferito(ByVal connection As SqlCeConnection, ByVal tabella As String, _id As Integer, ByVal valore As Boolean?) As Integer

        Dim creata As Boolean
        If connection Is Nothing Then
            connection = getConnection()
            creata = True
        End If

        Dim RigheModificate As Integer
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return 0
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand

            Try
                If Not valore.HasValue Then
                    ' XOR with 1 flips the flag: 0 becomes 1 and 1 becomes 0. A NULL flag stays
                    ' NULL.
                    cmd.CommandText = String.Format("UPDATE [{0}] SET [Preferito]=1^[Preferito] WHERE [id]=@_c1", Replace(tabella, "]", "]]"))
                    cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                Else
                    cmd.CommandText = String.Format("UPDATE [{0}] SET [Preferito]=@_c0 WHERE [id]=@_c1", Replace(tabella, "]", "]]"))
                    cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Bit)).Value = valore
                    cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                End If

                RigheModificate = cmd.ExecuteNonQuery
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If creata Then
                    connection.Close()
                End If
            End Try

        End Using
        Return RigheModificate

    End Function

    ''' <summary>
    ''' restituisce una lista di valori, estratti dalla tabella indicata dalla colonna indicata. Sono tutti i valori nella colonna che non sono null
    ''' </summary>
    ''' <param name="connection">connessione al database da usare. Se non passato viene creata qui e chiusa qui.</param>
    ''' <param name="tabella">tabella dalla quale estrarre i valori</param>
    ''' <param name="campo">colonna della tabella dalla quale estrarre i valori</param>
    ''' <returns>lista dei valori non null della colonna nominata della tabella indicata</returns>
    Public Shared Function getLista(ByVal connection As SqlCeConnection, ByVal tabella As String, ByVal campo As String) As List(Of String)
        Dim Lista As New List(Of String)


        ' Despite the name, True means the connection was opened here and must be closed in
        ' Finally.
        Dim LasciaAperta As Boolean 'se lasciare aperta la connessione o chiuderla
        If connection Is Nothing Then
            connection = getConnection()
            LasciaAperta = True
        End If


        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return Lista
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand

            Try
                ' Unlike the table, campo is inserted unquoted and unescaped, so it must already
                ' be a valid column expression.
                cmd.CommandText = String.Format("SELECT {0} FROM [{1}] WHERE {0} IS NOT NULL", campo, Replace(tabella, "]", "]]"))
                Using ReaderTable As SqlCeDataReader = cmd.ExecuteReader
                While ReaderTable.Read
                    ' GetString needs a string column. Any other type raises an exception that is
                    ' logged, and the list keeps the rows read before it.
                    Lista.Add(ReaderTable.GetString(0))
                End While
                ReaderTable.Close()
                End Using
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If LasciaAperta Then
                    connection.Close()
                End If
            End Try

        End Using
        Return Lista
    End Function

End Class
