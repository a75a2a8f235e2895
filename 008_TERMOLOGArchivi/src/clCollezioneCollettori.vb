' Loads rows of the Collettori table into this list of clCollettore objects through readFromDB. It
' builds one SELECT, turns each row into an object with clCollettore.readDataFromRecord and
' appends it, without clearing items already in the list.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Public Class clCollezioneCollettori
    Inherits List(Of clCollettore)


    Public Sub New()
    End Sub

    ''' <summary>
    ''' With _id above zero only that row is read and no ordering is added. Otherwise a non-empty
    ''' _trova filters three text columns with a contains match and ordine picks the sort direction.
    ''' </summary>
    Public Sub readFromDB(ByVal connection As SqlServerCe.SqlCeConnection,
                          ByVal _trova As String, Optional ByVal ordine As String = " ASC", Optional ByVal _id As Integer = 0)


        Dim daChiudere As Boolean
        If (connection Is Nothing) Then
            connection = clHelperDBSqlCE.getConnection
            daChiudere = True
        End If
        If (connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken) Then Exit Sub


        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM Collettori"

                If _id > 0 Then
                    cmd.CommandText &= " WHERE Id=@_id"
                    cmd.Parameters.Add(New SqlCeParameter("@_id", SqlDbType.Int)).Value = _id
                Else
                    If (_trova <> "") Then
                        cmd.CommandText &= " WHERE [descrizione] LIKE @_c1 OR [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                    End If
                    ' Only a trimmed, case-insensitive DESC selects descending; any other value,
                    ' including Nothing, gives ascending, so the text of ordine never reaches the
                    ' SQL itself.
                    Dim direzione As String = If(ordine IsNot Nothing AndAlso ordine.Trim.ToUpper = "DESC", " DESC", " ASC")
                    cmd.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, diametro", direzione)
                End If
                Using trov As SqlCeDataReader = cmd.ExecuteReader
                Dim col As clCollettore
                While trov.Read()
                    col = New clCollettore
                    col.readDataFromRecord(trov)
                    Me.Add(col)
                End While
                End Using
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                ' Only a connection opened here is closed; a connection passed in by the caller is
                ' left open.
                If daChiudere Then connection.Close()
            End Try
        End Using
    End Sub

End Class
