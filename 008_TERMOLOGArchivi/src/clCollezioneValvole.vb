' Loads rows of the Valvole table into this list as clValvola objects. It fetches either one row
' by id, or all rows whose description, brand or model contains a keyword, sorted by brand, model
' and diameter. A connection passed in is reused and left open; when Nothing, one is obtained from
' the helper and closed in Finally.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Public Class clCollezioneValvole
    Inherits List(Of clValvola)

    Public Sub readFromDB(ByVal connection As SqlCeConnection, _trova As String, Optional ordine As String = " ASC", Optional ByVal _id As Integer = 0)

        Dim local As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            local = True
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Exit Sub
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Using sqlDBCmd As SqlCeCommand = connection.CreateCommand

            Try
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                sqlDBCmd.CommandText = "SELECT * FROM Valvole"
                If _id > 0 Then
                    sqlDBCmd.CommandText &= " WHERE id=" & _id.ToString
                Else
                    'ricerca di una parola chiave
                    If _trova <> "" Then
                        ' No other condition is present, so the three ORs need no parentheses. The
                        ' keyword is wrapped in % to match anywhere in the text.
                        sqlDBCmd.CommandText &= " WHERE [descrizione] LIKE @_c1 OR [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                        sqlDBCmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                    End If

                    'standard
                    Select Case UCase(Trim(ordine))
                        Case "ASC", "DESC"
                        Case Else
                            ordine = ""
                    End Select
                    sqlDBCmd.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, diametro", ordine)
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Using rs As SqlCeDataReader = sqlDBCmd.ExecuteReader

                Do While rs.Read
                    Dim elem As New clValvola
                    Call elem.readDataFromRecord(rs)
                    Me.Add(elem)
                Loop

                End Using

            Catch ex As Exception
                ' Failures are only logged, and the list keeps any rows added before the error.
                LogWriter.Log.WriteException(ex)
            Finally
                If local Then connection.Close()
            End Try

        End Using

    End Sub

End Class
