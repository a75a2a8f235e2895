' Stand-in for LOGICAL_Archivio.Logical.UltimaModifica: the rows of a database's UltimaModifica table (when and what
' was last changed), mapped for LINQ to SQL, with the table's CREATE query.
Imports System.Data.Linq.Mapping
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_Strumenti.Enumeratori.Archivio
Imports LOGICAL_Strumenti.Utility.Enumeratori

Namespace Logical
    <Table(Name:="UltimaModifica")>
    Public Class UltimaModifica
        <Column(Name:="ID", DbType:="int", CanBeNull:=False, IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
        Public Property ID As Integer
        <Column(Name:="Data", DbType:="datetime", CanBeNull:=False)>
        Public Property Data As Date
        <Column(Name:="Descrizione", DbType:="NVarChar(255)", CanBeNull:=False)>
        Public Property Descrizione As String

        Public Shared Function QueryCreazione() As String
            Return Query.Query.CreateQuery(GetEnumDescription(TABELLA.Logical_UltimaModifica), New List(Of String) From {
                "ID int IDENTITY(1,1) PRIMARY KEY", "Data datetime NOT NULL DEFAULT(GETDATE())", "Descrizione nvarchar(255) NOT NULL DEFAULT ''"})
        End Function
    End Class
End Namespace
