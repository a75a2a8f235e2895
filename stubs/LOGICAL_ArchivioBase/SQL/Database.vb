' Stand-in for LOGICAL_ArchivioBase.SQL.Database.Database: compacts a database file.
Imports System.Data.SqlServerCe

Namespace SQL.Database
    Public Module Database
        Public Sub Compatta(ByVal stringaConnessione As String)
            Call New SqlCeEngine(stringaConnessione).Compact(Nothing)
        End Sub
    End Module
End Namespace
