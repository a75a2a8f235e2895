' Stand-in for LOGICAL_Archivio.Base.DBItemCollection: a list of DBItems of one table, read from the rows of a query
' (each row through the item's LeggiParametro) and written item by item on the collection's connection.
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports LOGICAL_ArchivioBase.SQL

Namespace Base
    <Serializable()>
    Public Class DBItemCollection(Of T As {DBItem, New})
        Inherits List(Of T)

        <NonSerialized()> Private pConnessione As Connessione

        <XmlIgnore()>
        Public ReadOnly Property Connection As Connessione
            Get
                Return pConnessione
            End Get
        End Property

        Public Sub SettaConnessione(ByVal connessione As Connessione)
            pConnessione = connessione
        End Sub

        Public Function GetConnessione() As Connessione
            Return pConnessione
        End Function

        Public ReadOnly Property NomeTabella As String
            Get
                Return New T().NomeTabella
            End Get
        End Property

        ''' <summary>The column the collection is ordered by when it is read whole.</summary>
        Public Overridable ReadOnly Property CampoRicerca As String
            Get
                Return New T().NomeID
            End Get
        End Property

        Public Sub ReadFromDB()
            ReadFromDB(True)
        End Sub

        ''' <summary>Reads every row of the table, ordered by CampoRicerca.</summary>
        Public Overridable Sub ReadFromDB(ByVal chiudiConnessione As Boolean)
            ReadFromDB(LOGICAL_ArchivioBase.SQL.Query.SelectQuery(NomeTabella, "*", CampoRicerca, True), chiudiConnessione)
        End Sub

        ''' <summary>
        ''' Replaces the contents with one item for each row of the query; a collection given no connection reads
        ''' through its items' own (the one an item sets itself when made) and keeps it.
        ''' </summary>
        Public Sub ReadFromDB(ByVal query As String, ByVal chiudiConnessione As Boolean)
            Clear()
            If pConnessione Is Nothing Then pConnessione = New T().GetConnessione()
            Try
                Using cmd = Connection.Comando(query)
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            Dim item As New T()
                            item.SettaConnessione(Connection)
                            item.LeggiRecord(r)
                            Add(item)
                        End While
                    End Using
                End Using
            Finally
                If chiudiConnessione Then Connection.Chiudi()
            End Try
        End Sub

        ''' <summary>Writes every item on the collection's connection (each on its own when the collection has none).</summary>
        Public Sub WriteOnDB(ByVal cmd As SqlCeCommand)
            Try
                For Each elemento In Me
                    If Connection IsNot Nothing Then elemento.SettaConnessione(Connection)
                    elemento.WriteOnDB(False, cmd)
                Next
            Finally
                If Connection IsNot Nothing Then Connection.Chiudi()
                For Each elemento In Me
                    If elemento.Connection IsNot Nothing Then elemento.Connection.Chiudi()
                Next
            End Try
        End Sub

        Public Overloads Function Find(ByVal id As Integer) As T
            Return Me.FirstOrDefault(Function(x) x.ID = id)
        End Function

        Public Overloads Function Find(ByVal guid As String) As T
            Return Me.FirstOrDefault(Function(x) x.GUID = guid)
        End Function

        ''' <summary>A collection of this kind read from an XML file written by XmlSerializer.</summary>
        Public Function ReadFromXML(ByVal file As String) As Object
            Using s = IO.File.OpenRead(file)
                Return New XmlSerializer(Me.GetType()).Deserialize(s)
            End Using
        End Function

        ''' <summary>Deletes the rows whose campo is (escludi: is not) one of valori; True when some row went.</summary>
        Public Shared Function DeleteFromDB(ByRef connessione As Connessione, ByVal chiudiConnessione As Boolean, ByVal nomeTabella As String,
                                            ByVal campo As String, ByVal valori As List(Of Integer), ByVal escludi As Boolean) As Boolean
            If connessione Is Nothing OrElse valori Is Nothing OrElse valori.Count = 0 Then Return False
            Try
                Dim nomi = valori.Select(Function(v, i) "@v" & i.ToString()).ToList()
                Using cmd = connessione.Comando(LOGICAL_ArchivioBase.SQL.Query.DeleteQuery(nomeTabella, campo & If(escludi, " NOT IN (", " IN (") & String.Join(", ", nomi) & ")"))
                    For i = 0 To valori.Count - 1
                        cmd.Parameters.AddWithValue(nomi(i), valori(i))
                    Next
                    Return cmd.ExecuteNonQuery() > 0
                End Using
            Finally
                If chiudiConnessione Then connessione.Chiudi()
            End Try
        End Function
    End Class
End Namespace
