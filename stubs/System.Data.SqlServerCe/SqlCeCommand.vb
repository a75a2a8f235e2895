' Stand-in for System.Data.SqlServerCe.SqlCeCommand: runs its SQL on the SQLite file of its connection,
' after SqlCeDialect has turned the SQL Server Compact forms into SQLite's.
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe
    Public NotInheritable Class SqlCeCommand
        Inherits Common.DbCommand

        Private ReadOnly _parameters As New SqlCeParameterCollection
        Private _commandText As String = ""

        Public Sub New()
        End Sub

        Public Sub New(commandText As String)
            Me.CommandText = commandText
        End Sub

        Public Sub New(commandText As String, connection As SqlCeConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return _commandText
            End Get
            Set(value As String)
                _commandText = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Public Shadows Property Connection As SqlCeConnection
        Public Shadows Property Transaction As SqlCeTransaction

        Public Shadows ReadOnly Property Parameters As SqlCeParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Property DbConnection As Common.DbConnection
            Get
                Return Connection
            End Get
            Set(value As Common.DbConnection)
                Connection = DirectCast(value, SqlCeConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As Common.DbTransaction
            Get
                Return Transaction
            End Get
            Set(value As Common.DbTransaction)
                Transaction = DirectCast(value, SqlCeTransaction)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As Common.DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As Common.DbParameter
            Return New SqlCeParameter()
        End Function

        ''' <summary>The SQLite command for this one: translated SQL and the parameters that it names.</summary>
        Private Function SqliteCommand() As SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command needs an open connection.")
            End If
            Dim sql = SqlCeDialect.ToSqlite(CommandText)
            Dim cmd As New SqliteCommand(sql, Connection.Inner)
            If Transaction IsNot Nothing AndAlso Transaction.Inner.Connection IsNot Nothing Then cmd.Transaction = Transaction.Inner ' a committed one no longer binds it
            Dim used = SqlCeDialect.ParameterNames(sql)
            For Each p As SqlCeParameter In _parameters
                If used.Contains(p.SqliteName) Then cmd.Parameters.Add(New SqliteParameter(p.SqliteName, p.SqliteValue()))
            Next
            Return cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd = SqliteCommand()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r = ExecuteReader()
                If Not r.Read() OrElse r.FieldCount = 0 Then Return Nothing
                Return r.GetValue(0)
            End Using
        End Function

        Public Shadows Function ExecuteReader() As SqlCeDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As SqlCeDataReader
            Dim cmd = SqliteCommand()
            Try
                Dim reader As New SqlCeDataReader(cmd.ExecuteReader(behavior), cmd)
                Connection.Track(reader)
                Return reader
            Catch
                cmd.Dispose()
                Throw
            End Try
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As Common.DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Sub Cancel()
        End Sub
    End Class
End Namespace
