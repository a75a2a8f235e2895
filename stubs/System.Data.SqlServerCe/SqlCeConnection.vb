' Stand-in for System.Data.SqlServerCe.SqlCeConnection: a connection to a database file named by "Data Source=" in the connection string; Open fails when the file cannot be read.
Namespace System.Data.SqlServerCe
    Public Class SqlCeConnection
        Implements IDisposable

        Private stream As Global.System.IO.FileStream

        Public Property ConnectionString As String

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property DataSource As String
            Get
                Dim b As New Global.System.Data.Common.DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
                Dim v As Object = Nothing
                Return If(b.TryGetValue("Data Source", v), CStr(v), "")
            End Get
        End Property

        Public ReadOnly Property State As Global.System.Data.ConnectionState
            Get
                Return If(stream Is Nothing, Global.System.Data.ConnectionState.Closed, Global.System.Data.ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If stream Is Nothing Then stream = Global.System.IO.File.Open(DataSource, Global.System.IO.FileMode.Open, Global.System.IO.FileAccess.Read, Global.System.IO.FileShare.ReadWrite)
        End Sub

        Public Sub Close()
            stream?.Dispose()
            stream = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class
End Namespace
