' Stand-in for LOGICAL_Archivio.Base.DBItem: an item kept in one row of its table. The derived item declares its
' columns as the parameters of CommandParameters; RiempiParametri fills each @Name from the property Name,
' LeggiParametro sets the property named by a column; WriteOnDB updates the row by ID or inserts it, ReadFromQuery
' reads the first row of a query, Delete removes the row.
Imports System.Data.SqlServerCe
Imports System.Reflection
Imports System.Xml.Serialization
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_Strumenti.Enumeratori.Archivio
Imports LOGICAL_Strumenti.Utility.Enumeratori

Namespace Base
    <Serializable()>
    Public Class DBItem
        Private ReadOnly pTabella As TABELLA
        Private ReadOnly pNomeID As String
        <NonSerialized()> Private pConnessione As Connessione

        Public Sub New(ByVal tabellaDB As TABELLA, Optional ByVal primaryKey As String = "ID")
            pTabella = tabellaDB
            pNomeID = primaryKey
            Init()
        End Sub

        Public Overridable Property ID As Integer
        Public Overridable Property GUID As String
        Public Overridable Property Nome As String
        Public Overridable Property Preferito As Boolean
        Public Overridable Property Protetto As Boolean

        <XmlIgnore()>
        Public Overridable ReadOnly Property Text As String
            Get
                Return Nome
            End Get
        End Property

        Public ReadOnly Property NomeTabella As String
            Get
                Return GetEnumDescription(pTabella)
            End Get
        End Property

        Public ReadOnly Property NomeID As String
            Get
                Return pNomeID
            End Get
        End Property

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

        ''' <summary>The values of a new item (before it is read): no ID, a new GUID.</summary>
        Public Overridable Sub Init()
            ID = 0
            GUID = System.Guid.NewGuid().ToString()
            Nome = String.Empty
        End Sub

        ''' <summary>The columns every item's table starts with (ID, GUID, Nome and the archive flags Preferito, Protetto).</summary>
        Public Shared Function QueryCreazioneBase() As String
            Return "ID int IDENTITY(1,1) PRIMARY KEY, GUID nvarchar(68) NOT NULL DEFAULT '', Nome nvarchar(255) NOT NULL DEFAULT '', " &
                   "Preferito bit NOT NULL DEFAULT(0), Protetto bit NOT NULL DEFAULT(0)"
        End Function

        ''' <summary>The parameters (one per column) that the item writes: names, types and sizes, no values.</summary>
        Public Overridable Function CommandParameters() As SqlCeCommand
            Dim cmd As New SqlCeCommand()
            cmd.Parameters.Add("@ID", SqlDbType.Int, 4)
            cmd.Parameters.Add("@GUID", SqlDbType.NVarChar, 68)
            cmd.Parameters.Add("@Nome", SqlDbType.NVarChar, 255)
            Return cmd
        End Function

        ''' <summary>Gives each parameter @X the value of the property X (left as it is when there is none).</summary>
        Public Overridable Sub RiempiParametri(ByRef params As SqlCeParameterCollection)
            For Each p As SqlCeParameter In params
                Dim prop = Proprieta(p.ParameterName.TrimStart("@"c))
                If prop Is Nothing OrElse Not prop.CanRead Then Continue For
                p.Value = If(prop.GetValue(Me, Nothing), DBNull.Value)
            Next
        End Sub

        ''' <summary>Sets the property named by a column to its value (a null value leaves the property as it is).</summary>
        Protected Overridable Sub LeggiParametro(ByVal nome As String, ByVal value As Object)
            Dim prop = Proprieta(nome)
            If prop Is Nothing OrElse Not prop.CanWrite OrElse value Is Nothing OrElse TypeOf value Is DBNull Then Return
            Dim tipo = If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType)
            If tipo.IsEnum Then
                value = [Enum].ToObject(tipo, Convert.ToInt64(value))
            ElseIf Not tipo.IsInstanceOfType(value) Then
                value = CTypeDynamic(value, tipo)
            End If
            prop.SetValue(Me, value, Nothing)
        End Sub

        Private Function Proprieta(ByVal nome As String) As PropertyInfo
            For Each prop In Me.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If String.Equals(prop.Name, nome, StringComparison.OrdinalIgnoreCase) AndAlso prop.GetIndexParameters().Length = 0 Then Return prop
            Next
            Return Nothing
        End Function

        ''' <summary>Takes the values of one row: Init, then every column through LeggiParametro.</summary>
        Friend Sub LeggiRecord(ByVal record As IDataRecord)
            Init()
            For i = 0 To record.FieldCount - 1
                LeggiParametro(record.GetName(i), record.GetValue(i))
            Next
        End Sub

        ''' <summary>Reads the first row of the query; with no row the item is left as Init makes it (ID 0).</summary>
        Protected Overridable Sub ReadFromQuery(ByVal query As String, Optional ByVal chiudiConnessione As Boolean = True)
            Try
                Init()
                Using cmd = Connection.Comando(query)
                    Using r = cmd.ExecuteReader()
                        If r.Read() Then LeggiRecord(r)
                    End Using
                End Using
            Finally
                If chiudiConnessione Then Connection.Chiudi()
            End Try
        End Sub

        Public Sub ReadFromDB(ByVal id As Integer, Optional ByVal chiudiConnessione As Boolean = True)
            ReadFromQuery(LOGICAL_ArchivioBase.SQL.Query.SelectQuery(NomeTabella, "*", NomeID & "=" & id.ToString()), chiudiConnessione)
        End Sub

        Public Sub ReadFromDB(ByVal guid As String, Optional ByVal chiudiConnessione As Boolean = True)
            ReadFromQuery(LOGICAL_ArchivioBase.SQL.Query.SelectQuery(NomeTabella, "*", "GUID='" & If(guid, "").Replace("'", "''") & "'"), chiudiConnessione)
        End Sub

        Public Sub WriteOnDB(Optional ByVal chiudiConnessione As Boolean = True)
            WriteOnDB(chiudiConnessione, Nothing)
        End Sub

        ''' <summary>
        ''' Updates the row whose key is ID; when ID is 0 or no row has it, inserts one and takes the key it gets.
        ''' cmd, when given, holds the parameters (as CommandParameters makes them) to fill and use.
        ''' </summary>
        Public Overridable Sub WriteOnDB(ByVal chiudiConnessione As Boolean, ByVal cmd As SqlCeCommand)
            If cmd Is Nothing Then cmd = CommandParameters()
            Try
                Dim params = cmd.Parameters
                If params.IndexOf("@" & NomeID) < 0 Then params.Add("@" & NomeID, SqlDbType.Int, 4)
                RiempiParametri(params)
                params("@" & NomeID).Value = ID
                Dim colonne As New List(Of String)
                For Each p As SqlCeParameter In params
                    Dim c = p.ParameterName.TrimStart("@"c)
                    If Not String.Equals(c, NomeID, StringComparison.OrdinalIgnoreCase) Then colonne.Add(c)
                Next
                cmd.Connection = Connection.Apri()
                Dim n = 0
                If ID > 0 Then
                    cmd.CommandText = LOGICAL_ArchivioBase.SQL.Query.UpdateQuery(NomeTabella, String.Join(", ", colonne.Select(Function(c) "[" & c & "]=@" & c)), NomeID & "=@" & NomeID)
                    n = cmd.ExecuteNonQuery()
                End If
                If n = 0 Then
                    If ID > 0 Then colonne.Insert(0, NomeID)
                    cmd.CommandText = "INSERT INTO " & NomeTabella & " (" & String.Join(", ", colonne.Select(Function(c) "[" & c & "]")) &
                                      ") VALUES (" & String.Join(", ", colonne.Select(Function(c) "@" & c)) & ")"
                    cmd.ExecuteNonQuery()
                    If ID <= 0 Then
                        cmd.CommandText = "SELECT @@IDENTITY"
                        ID = CInt(cmd.ExecuteScalar())
                    End If
                End If
            Finally
                If chiudiConnessione Then Connection.Chiudi()
            End Try
        End Sub

        Public Sub Delete()
            Delete(True)
        End Sub

        Public Overridable Sub Delete(ByVal chiudiConnessione As Boolean)
            Try
                Using cmd = Connection.Comando(LOGICAL_ArchivioBase.SQL.Query.DeleteQuery(NomeTabella, NomeID & "=@ID"))
                    cmd.Parameters.AddWithValue("@ID", ID)
                    cmd.ExecuteNonQuery()
                End Using
            Finally
                If chiudiConnessione Then Connection.Chiudi()
            End Try
        End Sub

        ''' <summary>Makes the item a new one (no ID, a new GUID), so that the next write adds a copy.</summary>
        Public Overridable Sub Duplica()
            ID = 0
            GUID = System.Guid.NewGuid().ToString()
        End Sub

        ''' <summary>A copy of the item with the same values (the same ID until Duplica is called).</summary>
        Public Function Clone() As Object
            Return MemberwiseClone()
        End Function
    End Class
End Namespace
