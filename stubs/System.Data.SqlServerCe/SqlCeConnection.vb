' Stand-in for System.Data.SqlServerCe.SqlCeConnection: opens the file named by "Data Source" as a SQLite database.
' Password, Max Database Size, Persist Security Info and the SSCE: settings stay in the string and are not used.
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe
    Public NotInheritable Class SqlCeConnection
        Inherits Common.DbConnection

        Friend Inner As SqliteConnection
        Private _connectionString As String = ""
        Private ReadOnly _readers As New List(Of SqlCeDataReader)

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                If State <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection is open.")
                _connectionString = If(value, "")
            End Set
        End Property

        ''' <summary>The database file named by "Data Source" in a connection string, with this system's path separator.</summary>
        Friend Shared Function FileOf(connectionString As String) As String
            Dim b As New Common.DbConnectionStringBuilder()
            b.ConnectionString = connectionString
            Dim file As Object = Nothing
            If Not b.TryGetValue("Data Source", file) Then Return ""
            Return CStr(file).Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        ''' <summary>Opens a SQLite connection on a file that must exist.</summary>
        Friend Shared Function OpenFile(file As String) As SqliteConnection
            If String.IsNullOrEmpty(file) OrElse Not IO.File.Exists(file) Then
                Throw New SqlCeException("The database file cannot be found. [ Data Source = " & file & " ]")
            End If
            ' Write-ahead logging lets one connection read while another writes the same file, as SQL Server
            ' Compact does; setting it also fails at once on a file that is no database.
            Dim cnn As New SqliteConnection("Data Source=" & file & ";Version=3;Default Timeout=30;Journal Mode=WAL")
            cnn.Open()
            Return cnn
        End Function

        Public Overrides Sub Open()
            If State <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection is already open.")
            Inner = OpenFile(FileOf(_connectionString))
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        ''' <summary>Keeps the open readers, so that Close ends them and the file is really let go.</summary>
        Friend Sub Track(reader As SqlCeDataReader)
            _readers.RemoveAll(Function(r) r.IsClosed)
            _readers.Add(reader)
        End Sub

        Public Overrides Sub Close()
            If Inner Is Nothing Then Return
            For Each r In _readers
                r.Close()
            Next
            _readers.Clear()
            Inner.Dispose()
            Inner = Nothing
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        ''' <summary>The full path of the database file, as SQL Server Compact gives it.</summary>
        Public Overrides ReadOnly Property Database As String
            Get
                Dim file = FileOf(_connectionString)
                If file = "" Then Return ""
                Return IO.Path.GetFullPath(file)
            End Get
        End Property

        ''' <summary>The database file as the connection string names it (the program compares it with the names it
        ''' builds, e.g. the archive's), made full only when relative.</summary>
        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim b As New Common.DbConnectionStringBuilder()
                b.ConnectionString = _connectionString
                Dim file As Object = Nothing
                If Not b.TryGetValue("Data Source", file) OrElse CStr(file) = "" Then Return ""
                If IO.Path.IsPathRooted(FileOf(_connectionString)) Then Return CStr(file)
                Return Database
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return SqliteConnection.SQLiteVersion
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException("ChangeDatabase")
        End Sub

        Public Shadows Function BeginTransaction() As SqlCeTransaction
            Return BeginTransaction(IsolationLevel.ReadCommitted)
        End Function

        Public Shadows Function BeginTransaction(isolationLevel As IsolationLevel) As SqlCeTransaction
            If State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Return New SqlCeTransaction(Me, isolationLevel)
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As Common.DbTransaction
            Return BeginTransaction(isolationLevel)
        End Function

        Public Shadows Function CreateCommand() As SqlCeCommand
            Return New SqlCeCommand() With {.Connection = Me}
        End Function

        Protected Overrides Function CreateDbCommand() As Common.DbCommand
            Return CreateCommand()
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
