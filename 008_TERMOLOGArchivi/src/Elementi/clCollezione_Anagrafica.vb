' Keeps a list of clAnagrafica records with lookup by numeric ID or GUID, and offers two ways to
' fill it from the SQL CE database. RetrieveFromDbSqlce clears the list and builds full records
' through clAnagrafica.RecuperaDatiFromRow, sharing one comuni dictionary across all rows.
' readFromDBFastLite runs its own query for a few summary columns. It filters by modification
' date, search text and favourite flag, and appends the results.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti.LogWriter

Namespace Elementi
    Partial Public Class clCollezione_Anagrafica
        Inherits System.Collections.Generic.List(Of clAnagrafica)

        Sub New()
            MyBase.New()
        End Sub

        Public Overloads Sub Add(ByVal item As clAnagrafica)
            MyBase.Add(item)
        End Sub
        ''' <summary>
        ''' Shadows the base indexer with the same behaviour, so an out-of-range index throws as
        ''' List does.
        ''' </summary>
        Default Public Overloads Property Item(ByVal index As Integer) As clAnagrafica
            Get
                Return (CType(MyBase.Item(index), clAnagrafica))
            End Get
            Set(ByVal Value As clAnagrafica)
                MyBase.Item(index) = Value
            End Set
        End Property
        Public Overloads Function Remove(ByVal item As clAnagrafica) As Boolean
            Return MyBase.Remove(item)
        End Function
        ''' <summary>
        ''' Linear scan that returns the first record with that ID, or Nothing when none matches.
        ''' </summary>
        Public Function Find(Id As Integer) As clAnagrafica
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).ID = Id Then Return Me.Item(i)
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Same scan, matching on the GUID string.
        ''' </summary>
        Public Function Find(GUID As String) As clAnagrafica
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).GUID = GUID Then Return Me.Item(i)
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' An invalid index raises an error that is ignored, so nothing is removed. Removal by
        ''' value deletes the first element equal to that item, which is the one at indice unless
        ''' the same item also appears earlier.
        ''' </summary>
        Public Overloads Sub Remove(ByVal indice As Integer)
            On Error Resume Next
            Me.Remove(Me(indice))
        End Sub

        Public Sub RetrieveFromDbSqlce(Optional leggiComuni As Boolean = True)
            On Error Resume Next

            ' Clearing first makes this a full reload rather than an append.
            Me.Clear()
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection()
            Dim ano As DataTable = DAAnagrafica.GetAnagrafiche(connection, "Datistudio, Cognome, Nome")
            If Not (ano Is Nothing) Then
                ' One dictionary is handed to every record read in this call, and only when
                ' leggiComuni is true.
                Dim DizTmp As Dictionary(Of Integer, ComuneSlim) = New Dictionary(Of Integer, ComuneSlim)
                For Each row As DataRow In ano.Rows
                    Dim a As clAnagrafica = New clAnagrafica

                    If leggiComuni Then
                        a.dizionarioComuniIDtmp = DizTmp
                    End If
                    a.RecuperaDatiFromRow(row, connection, leggiComuni)
                    Me.Add(a)
                Next
            End If
            ' Reached even after an error, because On Error Resume Next continues past failures.
            Call clHelperDBSqlCE.ChiudiDB(connection)
        End Sub

        ''' <summary>
        ''' Unlike RetrieveFromDbSqlce, this does not clear the list. Matching records are appended
        ''' with only the selected summary fields filled.
        ''' </summary>
        Public Sub readFromDBFastLite(ByRef connection As System.Data.SqlServerCe.SqlCeConnection,
                                  ByVal data As Date,
                                  Optional Cerca As String = "",
                                  Optional soloPreferiti As Boolean = False)
            Dim alzatoConn As Boolean

            ' connection is ByRef, so a connection created here is passed back to the caller.
            ' alzatoConn records that it must be closed in Finally.
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection()
                alzatoConn = True
            End If
            ' A connection with an empty connection string is replaced too, but alzatoConn keeps
            ' its current value.
            If connection.ConnectionString = "" Then connection = clHelperDBSqlCE.getConnection()

            ' A closed or broken connection returns without reading, leaving the list unchanged.
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return

            Using cmd As SqlCeCommand = connection.CreateCommand
                Try
                    Dim sql As New Text.StringBuilder
                    sql.Append("SELECT IDanagrafica,[guid],nome,cognome,datamodifica,impresa,ragionesociale,preferito FROM Anagrafica WHERE datamodifica>=@data")
                    If Cerca <> "" Then
                        sql.Append(" AND (nome LIKE @cerca OR cognome LIKE @cerca OR ragionesociale LIKE @cerca)")
                        ' Wrapping the text in % lets LIKE match anywhere in the field. For
                        ' example, Cerca "oss" becomes "%oss%", which matches a surname "Rossi".
                        ' The one parameter serves all three comparisons.
                        cmd.Parameters.Add(New SqlCeParameter("@cerca", SqlDbType.NVarChar)).Value = "%" & Cerca & "%"
                    End If
                    If soloPreferiti Then
                        sql.Append(" AND Preferito=1")
                    End If

                    Dim s As String = ""
                    cmd.CommandText = sql.ToString
                    Dim par0 = cmd.Parameters.Add(New SqlCeParameter("@data", SqlDbType.DateTime))
                    par0.Value = data
                    Using reader As SqlCeDataReader = cmd.ExecuteReader
                    ' The reader ordinals follow the SELECT column order, so the two must change
                    ' together. A null in any column makes its Get call throw; the exception is
                    ' logged, and records read before it stay in the list.
                    Do While reader.Read
                        Dim ana As New clAnagrafica
                        ana.ID = reader.GetInt32(0)
                        ana.GUID = reader.GetString(1)
                        ana.Nome = reader.GetString(2)
                        ana.Cognome = reader.GetString(3)
                        ana.DataModifica = reader.GetDateTime(4)
                        ana.Impresa = reader.GetBoolean(5)
                        ana.RagioneSociale = reader.GetString(6)
                        ana.Preferito = reader.GetBoolean(7)

                        Add(ana)
                    Loop
                    End Using

                Catch ex As Exception
                    Log.WriteException(ex)
                Finally
                    ' Only a connection created by this call is closed; one passed in stays open
                    ' for the caller.
                    If alzatoConn Then connection.Close()
                End Try
            End Using
        End Sub
    End Class
End Namespace
