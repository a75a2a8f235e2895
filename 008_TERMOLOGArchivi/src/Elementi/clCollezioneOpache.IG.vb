Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>
    ''' The opaque structures' collection (continued): lookups by id and by name, the XML the project carries its used
    ''' structures in, the copy of a structure into a database, and the shared helpers on the Struttura tables the IG
    ''' and its plant panels call.
    ''' </summary>
    Partial Public Class clCollezioneOpache
        Implements System.Xml.Serialization.IXmlSerializable

        Public Overloads Function Find(Id As Integer) As Opaca
            For Each o In Me
                If o.Id = Id Then Return o
            Next
            Return Nothing
        End Function

        Public Overloads Function Find(Id As Long) As Opaca
            Return Find(CInt(Id))
        End Function

        ''' <summary>The structure with that name (case-insensitive), Nothing when none.</summary>
        Public Function FindByDesc(descrizione As String) As Opaca
            For Each o In Me
                If String.Equals(o.Nome, descrizione, StringComparison.OrdinalIgnoreCase) Then Return o
            Next
            Return Nothing
        End Function

        Public Overloads Function Contains(Id As Integer) As Boolean
            Return Find(Id) IsNot Nothing
        End Function

        Public Overloads Function Contains(GUID As String) As Boolean
            Return Find(GUID) IsNot Nothing
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            Me.Clear()
            reader.ReadStartElement("Opache")
            Do While reader.Name = "Opaca"
                Dim o As New Opaca
                o.ReadXml(reader)
                Me.Add(o)
            Loop
            If reader.Name = "Opache" AndAlso reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("Opache")
            For Each o As Opaca In Me
                o.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Writes a structure (with its materials) into a database: over the record with its GUID when overWrite, else as
        ''' a new record under a name not yet taken. NuovoID and NomeElemento give what was written.
        ''' </summary>
        Public Shared Function IniettaElemento(elemento As Opaca, nomedb As String, overWrite As Boolean, ByRef NuovoID As Integer, ByRef NomeElemento As String) As Boolean
            On Error Resume Next
            If elemento Is Nothing Then
                NuovoID = 0
                Return False
            End If
            If Not overWrite Then
                elemento.Nome = GetNomeUnivoco(nomedb, "Struttura", elemento.Nome)
                elemento.Id = 0
                elemento.GUID = System.Guid.NewGuid.ToString
            End If
            elemento.writeOnDB(nomedb, True, overWrite)
            NuovoID = elemento.Id
            NomeElemento = elemento.Nome
            Return NuovoID <> 0
        End Function

        Public Shared Sub SetColore(nomeDB As String, id As Integer, colore As Integer)
            clCollezioneGenerica.SetColore(nomeDB, id, colore, clCollezioneGenerica.E_TIPO.OPACA)
        End Sub

        ''' <summary>The id after the highest in Struttura (the highest itself when Last).</summary>
        Public Shared Function GetNextOrLastID(_nomeDb As String, Optional Last As Boolean = False) As Integer
            On Error Resume Next
            Dim ris As Integer
            Dim cn As SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As SqlCeCommand = cn.CreateCommand()
                cmd.CommandText = "SELECT MAX(idStruttura) FROM Struttura"
                Dim v = cmd.ExecuteScalar()
                If v IsNot Nothing AndAlso Not IsDBNull(v) Then ris = CInt(v)
            End Using
            cn.Close()
            If Not Last Then ris += 1
            Return ris
        End Function

        ''' <summary>The layers of a structure in their order (Struttura_Def): each material's id and thickness.</summary>
        Public Shared Function ElencoElementi(connection As SqlCeConnection, idStruttura As Integer) As List(Of Materiale)
            On Error Resume Next
            Dim ris As New List(Of Materiale)
            Dim chiudi As Boolean = connection Is Nothing
            If chiudi Then connection = clHelperDBSqlCE.getConnection(Strumenti.Programma.Nome_db)
            Using cmd As SqlCeCommand = connection.CreateCommand()
                cmd.CommandText = "SELECT idmateriale, spessore FROM Struttura_Def WHERE idStruttura=@id ORDER BY ordine"
                cmd.Parameters.AddWithValue("@id", idStruttura)
                Using rs = cmd.ExecuteReader()
                    Do While rs.Read()
                        ris.Add(New Materiale(CInt(rs("idmateriale")), CSng(rs("spessore"))))
                    Loop
                End Using
            End Using
            If chiudi Then connection.Close()
            Return ris
        End Function

        ''' <summary>The floors, ceilings and roofs of a database (id and name), for the radiant panels' laying surface.</summary>
        Public Shared Function GetPavSofCop(_nomeDb As String) As List(Of Tuple(Of Integer, String))
            Dim c As New clCollezioneOpache
            c.RetrieveFromDBFast(_nomeDb, ETIPOSTRUTTURA.PAVIMENTO Or ETIPOSTRUTTURA.SOFFITTO Or ETIPOSTRUTTURA.COPERTURA, E_ORDINAOPACHE.Descrizione_asc)
            Return c.Select(Function(o) Tuple.Create(o.Id, o.Nome)).ToList()
        End Function
        ''' <summary>The names of all the structures of a database.</summary>
        Public Shared Function GetListaNomi(_nomeDb As String) As List(Of String)
            Dim c As New clCollezioneOpache
            c.RetrieveFromDBFast(_nomeDb, ETIPOSTRUTTURA.ALL, E_ORDINAOPACHE.Descrizione_asc)
            Return c.Select(Function(o) o.Nome).ToList()
        End Function
    End Class
End Namespace
