Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>
    ''' The helpers the structure window (021's frm_Progetta) calls on the table Struttura: last and
    ''' next id, GUID, paths, names and codes, as the window, precalculated and bridge collections do.
    ''' </summary>
    Partial Public Class clCollezioneOpache

        ''' <summary>
        ''' The largest idStruttura, or 0 when the table is empty or the connection is unusable. With
        ''' soloProtette only the protected structures (the library's) count; with valoreAssoluto the
        ''' ids are compared without sign. Only a connection opened here is closed.
        ''' </summary>
        Public Shared Function LastID(nomeDB As String, Optional connection As SqlCeConnection = Nothing, Optional soloProtette As Boolean = False, Optional valoreAssoluto As Boolean = False) As Integer
            On Error Resume Next
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                destroy = True
            End If
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return 0
            Dim ultimoId As Integer
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT idStruttura FROM Struttura" & IIf(soloProtette, " WHERE Protetto=1", "") &
                                  IIf(valoreAssoluto, " ORDER BY ABS(idStruttura) DESC", " ORDER BY idStruttura DESC")
                Dim r As SqlCeDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                If r.Read Then ultimoId = IIf(valoreAssoluto, Math.Abs(CInt(r(0))), CInt(r(0)))
                r.Close()
            End Using
            If destroy Then connection.Close()
            Return ultimoId
        End Function

        ''' <summary>
        ''' The id after (avanti) or before IDStruttura; past the last one it starts again from the
        ''' first (or the last going back). Returns IDStruttura when the table has no other id.
        ''' </summary>
        Public Shared Function getNextID(nomedb As String, IDStruttura As Integer, cnn As SqlCeConnection, avanti As Boolean) As Integer
            On Error Resume Next
            Dim destroy As Boolean
            If cnn Is Nothing Then
                cnn = clHelperDBSqlCE.getConnection(nomedb)
                destroy = True
            End If
            Dim ris As Object = Nothing
            Using cmd As SqlCeCommand = cnn.CreateCommand
                Dim ordine As String = IIf(avanti, " ORDER BY idStruttura", " ORDER BY idStruttura DESC")
                cmd.CommandText = "SELECT idStruttura FROM Struttura WHERE idStruttura" & IIf(avanti, ">", "<") & "@id" & ordine
                cmd.Parameters.AddWithValue("@id", IDStruttura)
                ris = cmd.ExecuteScalar
                If ris Is Nothing OrElse IsDBNull(ris) Then
                    cmd.CommandText = "SELECT idStruttura FROM Struttura" & ordine
                    ris = cmd.ExecuteScalar
                End If
            End Using
            If destroy Then cnn.Close()
            If ris Is Nothing OrElse IsDBNull(ris) Then Return IDStruttura
            Return CInt(ris)
        End Function

        ''' <summary>
        ''' The GUID stored for the structure id, or "" when it has none or does not exist.
        ''' </summary>
        Public Shared Function LeggiGUID(nomeDB As String, id As Integer, Optional connection As SqlCeConnection = Nothing) As String
            On Error Resume Next
            Dim destroy As Boolean
            If connection Is Nothing OrElse connection.State <> ConnectionState.Open Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                destroy = True
            End If
            Dim ris As Object = Nothing
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT [GUID] FROM Struttura WHERE idStruttura=@id"
                cmd.Parameters.AddWithValue("@id", id)
                ris = cmd.ExecuteScalar
            End Using
            If destroy Then connection.Close()
            If ris Is Nothing OrElse IsDBNull(ris) Then Return ""
            Return CStr(ris)
        End Function

        ''' <summary>
        ''' The distinct paths of the structures; NULL and empty paths are left out.
        ''' </summary>
        Public Shared Function GetPercorsi(nomeDB As String, Optional ToLow As Boolean = False) As List(Of String)
            On Error Resume Next
            Dim lista As New List(Of String)
            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = cnn.CreateCommand
                cmd.CommandText = "SELECT DISTINCT Percorso FROM Struttura WHERE Percorso<>''"
                Dim rd As SqlCeDataReader = cmd.ExecuteReader
                While rd.Read
                    If Not IsDBNull(rd(0)) Then lista.Add(IIf(ToLow, rd(0).ToString.ToLower, rd(0).ToString))
                End While
                rd.Close()
            End Using
            cnn.Close()
            Return lista
        End Function

        ''' <summary>
        ''' A structure of the program's current database read from its id.
        ''' </summary>
        Public Shared Function RetrieveElemento(id As Integer) As Opaca
            On Error Resume Next
            Dim o As New Opaca
            o.RetrieveFromId(Strumenti.Programma.Nome_db(), id, False, Nothing)
            Return o
        End Function

        ''' <summary>
        ''' The names of the structures of a database, in id order; listaCodici receives their codes
        ''' in the same order ("" for none). ToLow gives both in lower case.
        ''' </summary>
        Public Shared Function GetListaNomi(nomeDB As String, ToLow As Boolean, connection As SqlCeConnection, ByRef listaCodici As List(Of String)) As List(Of String)
            On Error Resume Next
            Dim listaNomi As New List(Of String)
            listaCodici = New List(Of String)
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                destroy = True
            End If
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT codice, descrizione FROM Struttura ORDER BY idStruttura"
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                While r.Read
                    listaCodici.Add(IIf(IsDBNull(r(0)), "", r(0).ToString))
                    listaNomi.Add(IIf(IsDBNull(r(1)), "", r(1).ToString))
                End While
                r.Close()
            End Using
            If ToLow Then
                listaNomi = listaNomi.ConvertAll(Function(p As String) p.ToLower)
                listaCodici = listaCodici.ConvertAll(Function(p As String) p.ToLower)
            End If
            If destroy Then connection.Close()
            Return listaNomi
        End Function
    End Class
End Namespace
