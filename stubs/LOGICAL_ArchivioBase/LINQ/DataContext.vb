' Stand-in for LOGICAL_ArchivioBase.LINQ.DataContext: a LINQ to SQL DataContext over a SQL Server Compact database,
' given by its file, its connection string or a Connessione.
Imports System.Data.SqlServerCe

Namespace LINQ
    Public Class DataContext
        Inherits System.Data.Linq.DataContext

        Public Sub New(ByVal fileOrServerOrConnection As String)
            MyBase.New(New SqlCeConnection(If(fileOrServerOrConnection.Contains("="), fileOrServerOrConnection, "Data Source=" & fileOrServerOrConnection)))
        End Sub

        Public Sub New(ByVal connessione As SQL.Connessione)
            MyBase.New(New SqlCeConnection(connessione.StringaConnessione))
        End Sub
    End Class
End Namespace
