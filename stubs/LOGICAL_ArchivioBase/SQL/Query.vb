' Stand-in for LOGICAL_ArchivioBase.SQL.Query.Query: builds the SQL text of CREATE TABLE, SELECT, UPDATE, DELETE and
' foreign keys from table, column and condition names.
Namespace SQL.Query
    Public Module Query
        Public Enum FKAction
            NO_ACTION
            CASCADE
        End Enum

        Public Function CreateQuery(ByVal nomeTabella As String, ByVal campi As List(Of String)) As String
            Return "CREATE TABLE " & nomeTabella & " (" & String.Join(", ", campi) & ")"
        End Function

        Public Function SelectQuery(ByVal nomeTabella As String, ByVal campi As String, ByVal where As String) As String
            Return SelectQuery(nomeTabella, campi, where, "", True)
        End Function

        Public Function SelectQuery(ByVal nomeTabella As String, ByVal campi As String, ByVal orderBy As String, ByVal crescente As Boolean) As String
            Return SelectQuery(nomeTabella, campi, "", orderBy, crescente)
        End Function

        Public Function SelectQuery(ByVal nomeTabella As String, ByVal campi As String, ByVal where As String, ByVal orderBy As String, ByVal crescente As Boolean) As String
            Dim q = "SELECT " & campi & " FROM " & nomeTabella & Condizione(where)
            If Not String.IsNullOrEmpty(orderBy) Then
                Dim verso = If(crescente, " ASC", " DESC")
                q &= " ORDER BY " & String.Join(", ", orderBy.Split(","c).Select(Function(c) c.Trim() & verso))
            End If
            Return q
        End Function

        Public Function UpdateQuery(ByVal nomeTabella As String, ByVal valori As String, ByVal where As String) As String
            Return "UPDATE " & nomeTabella & " SET " & valori & Condizione(where)
        End Function

        Public Function DeleteQuery(ByVal nomeTabella As String, ByVal where As String) As String
            Return "DELETE FROM " & nomeTabella & Condizione(where)
        End Function

        ''' <summary>The column constraint that makes campo refer to tabellaRif.campoRif.</summary>
        Public Function ForeignKey(ByVal nomeTabella As String, ByVal campo As String, ByVal tabellaRif As String, ByVal campoRif As String,
                                   ByVal onDelete As FKAction, ByVal onUpdate As FKAction) As String
            Return String.Format(" CONSTRAINT FK_{0}_{1} REFERENCES {2}({3}) ON DELETE {4} ON UPDATE {5}",
                                 nomeTabella, campo, tabellaRif, campoRif, onDelete.ToString().Replace("_", " "), onUpdate.ToString().Replace("_", " "))
        End Function

        Private Function Condizione(ByVal where As String) As String
            Return If(String.IsNullOrEmpty(where), "", " WHERE " & where)
        End Function
    End Module
End Namespace
