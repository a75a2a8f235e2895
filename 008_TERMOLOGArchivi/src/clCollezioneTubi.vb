' Loads rows of the TubiIdro table into this list as clTubo objects. It can fetch a single row by
' id, or filter by material and by a keyword in brand or model, then sort. A connection passed in
' is reused and left open; when Nothing, one is taken from the helper and closed afterwards. Each
' row is filled by clTubo.readDataFromRecord and appended after whatever the list already holds.
Imports System.Data.SqlServerCe
Imports System.Windows.Forms

Imports TERMOLOG.Strumenti
Imports LOGICAL.Archivio
Imports LOGICAL.ControlliBase
Imports LOGICAL.Computi

Public Class clCollezioneTubi
    Inherits List(Of clTubo)

    ''' <summary>
    ''' A positive _id overrides both filters and skips the ORDER BY. An empty _materiale or _trova
    ''' means no filter on that column.
    ''' </summary>
    Public Sub readFromDB(ByVal connection As SqlCeConnection, _trova As String, _materiale As String, ordine As String, Optional ByVal _id As Integer = 0)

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
                sqlDBCmd.CommandText = "SELECT * FROM TubiIdro"
                If _id > 0 Then
                    sqlDBCmd.CommandText &= " WHERE Id=" & _id.ToString
                Else
                    'ricerca per materiale
                    If _materiale <> "" Then
                        sqlDBCmd.CommandText &= " WHERE [materiale]=@_c2"
                        sqlDBCmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = _materiale
                    End If

                    'ricerca di una parola chiave
                    If _trova <> "" Then

                        ' The keyword clause opens with WHERE or AND depending on whether the
                        ' material filter already added a WHERE.
                        If Not sqlDBCmd.CommandText.Contains("WHERE") Then
                            sqlDBCmd.CommandText &= " WHERE "
                        Else
                            sqlDBCmd.CommandText &= " AND "
                        End If
                        sqlDBCmd.CommandText &= " ([marca] LIKE @_c1 OR [modello] LIKE @_c1)"
                        ' The keyword is wrapped in % so LIKE matches it anywhere, e.g. "PE"
                        ' becomes "%PE%". The same parameter serves both marca and modello.
                        sqlDBCmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                    End If

                    'standard
                    Select Case UCase(Trim(ordine))
                        Case "ASC", "DESC"
                        Case Else
                            ordine = ""
                    End Select
                    sqlDBCmd.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, Tipo, FiExt {0}, FiInt {0}", ordine)
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Using rs As SqlCeDataReader = sqlDBCmd.ExecuteReader

                Do While rs.Read
                    Dim tubo As New clTubo
                    tubo.readDataFromRecord(rs)
                    Me.Add(tubo)
                Loop
                End Using

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If local Then connection.Close()
            End Try

        End Using


    End Sub

End Class
