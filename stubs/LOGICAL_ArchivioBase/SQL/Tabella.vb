' Stand-in for LOGICAL_ArchivioBase.SQL.Tabella.Tabella: whether a table is in a database.
Imports System.Data.SqlServerCe

Namespace SQL.Tabella
    Public Module Tabella
        Public Function Esiste(ByVal stringaConnessione As String, ByVal nomeTabella As String) As Boolean
            Using cnn As New SqlCeConnection(stringaConnessione)
                cnn.Open()
                Return Esiste(cnn, nomeTabella)
            End Using
        End Function

        Public Function Esiste(ByVal cnn As SqlCeConnection, ByVal nomeTabella As String) As Boolean
            Using cmd As New SqlCeCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = @nome", cnn)
                cmd.Parameters.AddWithValue("@nome", nomeTabella)
                Return CInt(cmd.ExecuteScalar()) > 0
            End Using
        End Function
    End Module
End Namespace
