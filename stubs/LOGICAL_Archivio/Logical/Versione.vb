' Stand-in for LOGICAL_Archivio.Logical.Versione: the rows of a database's Versione table (one per schema version
' reached), mapped for LINQ to SQL, with the table's CREATE query and the reading/writing of the version number.
Imports System.Data.Linq.Mapping
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_Strumenti.Enumeratori.Archivio
Imports LOGICAL_Strumenti.Utility.Enumeratori

Namespace Logical
    <Table(Name:="Versione")>
    Public Class Versione
        <Column(Name:="ID", DbType:="int", CanBeNull:=False, IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
        Public Property ID As Integer
        <Column(Name:="NrVersione", DbType:="int", CanBeNull:=False)>
        Public Property NrVersione As Integer
        <Column(Name:="Data", DbType:="datetime", CanBeNull:=False)>
        Public Property Data As Date
        <Column(Name:="Descrizione", DbType:="NVarChar(255)", CanBeNull:=False)>
        Public Property Descrizione As String

        Public Shared Function QueryCreazione() As String
            Return Query.Query.CreateQuery(GetEnumDescription(TABELLA.Logical_Versione), New List(Of String) From {
                "ID int IDENTITY(1,1) PRIMARY KEY", "NrVersione int NOT NULL DEFAULT(0)",
                "Data datetime NOT NULL DEFAULT(GETDATE())", "Descrizione nvarchar(255) NOT NULL DEFAULT ''"})
        End Function

        ''' <summary>Records that the database has reached version nr.</summary>
        Public Shared Sub SetNrVersione(ByVal connessione As Connessione, ByVal nr As Integer, ByVal descrizione As String)
            Try
                Using cmd = connessione.Comando("INSERT INTO " & GetEnumDescription(TABELLA.Logical_Versione) & " (NrVersione, Data, Descrizione) VALUES (@nr, @data, @descrizione)")
                    cmd.Parameters.AddWithValue("@nr", nr)
                    cmd.Parameters.AddWithValue("@data", Date.Now)
                    cmd.Parameters.AddWithValue("@descrizione", If(descrizione, ""))
                    cmd.ExecuteNonQuery()
                End Using
            Finally
                connessione.Chiudi()
            End Try
        End Sub

        ''' <summary>The highest version recorded; -1 when none is.</summary>
        Public Shared Function GetNrVersione(ByVal connessione As Connessione) As Integer
            Try
                If Not LOGICAL_ArchivioBase.SQL.Tabella.Tabella.Esiste(connessione.Apri(), GetEnumDescription(TABELLA.Logical_Versione)) Then Return -1
                Using cmd = connessione.Comando("SELECT MAX(NrVersione) FROM " & GetEnumDescription(TABELLA.Logical_Versione))
                    Dim v = cmd.ExecuteScalar()
                    Return If(v Is Nothing OrElse TypeOf v Is DBNull, -1, CInt(v))
                End Using
            Finally
                connessione.Chiudi()
            End Try
        End Function
    End Class
End Namespace
