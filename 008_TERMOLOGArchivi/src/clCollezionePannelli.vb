' Loads rows of the Pannelli table into this list, each one filled by
' clPannello.readDataFromRecord. It filters either by id or by a text search over descrizione,
' marca and modello. Errors are logged and swallowed, so a failed read keeps only the rows added
' before it.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Public Class clCollezionePannelli
    Inherits List(Of clPannello)

    Sub readFromDB(connection As SqlServerCe.SqlCeConnection, ByVal _trova As String, Optional ordine As String = " ASC", Optional _id As Integer = 0)
        Dim mIsloc As Boolean
        ' With no connection passed, one is taken from clHelperDBSqlCE, and mIsloc marks it to be
        ' closed in Finally.
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            mIsloc = True
        End If
        ' A closed or broken connection loads nothing and raises no error.
        If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then
            Using comm As SqlCeCommand = connection.CreateCommand
                Try
                    comm.CommandText = "SELECT * FROM Pannelli"
                    ' A positive id wins, so the search text and the ordering are ignored.
                    If _id > 0 Then
                        comm.CommandText &= " WHERE id=" & _id.ToString
                    Else
                        If _trova <> "" Then
                            comm.CommandText &= " WHERE [descrizione] LIKE @_c1 OR [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                            comm.Parameters.Add(New SqlCeParameter("@_c1", Data.SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                        End If
                        ' Only DESC, ignoring case and spaces, sorts descending: " desc " gives
                        ' DESC, and Nothing gives ASC.
                        Dim verso As String = If(ordine IsNot Nothing AndAlso ordine.Trim.ToUpper = "DESC", " DESC", " ASC")
                        comm.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, de {0}", verso)
                    End If
                    Using rd As SqlCeDataReader = comm.ExecuteReader()
                        While rd.Read
                            Dim pan As New clPannello
                            pan.readDataFromRecord(rd)
                            ' Rows are appended, and the list is not cleared first.
                            Me.Add(pan)
                        End While
                    End Using
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)

                Finally
                    If mIsloc Then
                        connection.Close()
                    End If
                End Try
            End Using
        End If
    End Sub
End Class
