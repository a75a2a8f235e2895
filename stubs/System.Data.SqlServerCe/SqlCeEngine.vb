' Stand-in for System.Data.SqlServerCe.SqlCeEngine: creates, verifies and compacts the SQLite file named by "Data Source".
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe
    Public NotInheritable Class SqlCeEngine
        Implements IDisposable

        Private ReadOnly LocalConnectionString As String

        Public Sub New(connectionString As String)
            LocalConnectionString = connectionString
        End Sub

        Public Sub CreateDatabase()
            Dim file = SqlCeConnection.FileOf(LocalConnectionString)
            If IO.File.Exists(file) Then Throw New SqlCeException("The database file already exists. [ Data Source = " & file & " ]")
            SqliteConnection.CreateFile(file)
        End Sub

        Public Function Verify() As Boolean
            Return Verify(VerifyOption.Default)
        End Function

        Public Function Verify([option] As VerifyOption) As Boolean
            Dim pragma = If([option] = VerifyOption.Enhanced, "PRAGMA integrity_check", "PRAGMA quick_check")
            Using cnn = SqlCeConnection.OpenFile(SqlCeConnection.FileOf(LocalConnectionString))
                Using cmd As New SqliteCommand(pragma, cnn)
                    Return String.Equals(CStr(cmd.ExecuteScalar()), "ok", StringComparison.OrdinalIgnoreCase)
                End Using
            End Using
        End Function

        ''' <summary>Rewrites the file without its free space; into another file when the given string names one.</summary>
        Public Sub Compact(destConnection As String)
            Dim file = SqlCeConnection.FileOf(LocalConnectionString)
            Dim dest = If(String.IsNullOrEmpty(destConnection), "", SqlCeConnection.FileOf(destConnection))
            Using cnn = SqlCeConnection.OpenFile(file)
                Using cmd As New SqliteCommand("VACUUM", cnn)
                    If dest <> "" AndAlso IO.Path.GetFullPath(dest) <> IO.Path.GetFullPath(file) Then
                        cmd.CommandText = "VACUUM INTO @dest"
                        cmd.Parameters.Add(New SqliteParameter("@dest", dest))
                    End If
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ''' <summary>Each call opens and closes its own connection, so nothing is left to release.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
