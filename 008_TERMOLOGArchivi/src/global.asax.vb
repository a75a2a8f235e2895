''' <summary>
''' Loads rows of the Ventilconvettori table into a list of clVentilconvettore, one item per record.
''' Rows are filtered by id or by a search text and sorted by brand, model and Qn. readFromDB opens
''' its own connection when none is given and closes only that one.
''' </summary>
Public Class clCollezioneVentilconvettori
    Inherits List(Of clVentilconvettore)

    ''' <summary>
    ''' A positive _id takes priority over _trova; ordine gives descending order only when it is
    ''' "DESC" in any case. A closed or broken connection makes the method return without loading
    ''' anything.
    ''' </summary>
    Public Sub readFromDB(ByVal connection As SqlServerCe.SqlCeConnection, ByVal _trova As String, Optional ordine As String = " ASC", Optional ByVal _id As Integer = 0)
        Dim daChiudere As Boolean
        'se null apre date connection
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            daChiudere = True
        End If
        'sicuro che sia aperta....
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Exit Sub

        '__________________________________________________________________leggi
        Using comand As SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                comand.CommandText = "SELECT * FROM Ventilconvettori"
                If _id > 0 Then
                    comand.CommandText &= " WHERE Id=" & _id.ToString
                ElseIf _trova <> "" Then
                    comand.CommandText &= " WHERE [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                    ' The text is wrapped in wildcards, so "abc" becomes "%abc%" and matches
                    ' brands or models that contain it.
                    comand.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                End If

                'ordinamenti
                Dim direzione As String = If(Trim(ordine).ToUpper = "DESC", " DESC", " ASC")
                comand.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, Qn {0}", direzione)

                'esegui comando x riempire datareader
                Dim rdr As SqlServerCe.SqlCeDataReader
                Dim clsItm As clVentilconvettore
                rdr = comand.ExecuteReader
                Using rdr
                    'ciclo lettura record
                    Do While rdr.Read
                        clsItm = New clVentilconvettore
                        clsItm.readDataFromRecord(rdr)
                        ' Items are appended without clearing the list, so calling this twice
                        ' gives duplicates.
                        Add(clsItm)
                    Loop
                End Using
            Catch ex As Exception
                ' Errors are logged and not rethrown, so rows read before the failure stay in the
                ' list.
                TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                If daChiudere Then connection.Close()
            End Try
        End Using

    End Sub

End Class
