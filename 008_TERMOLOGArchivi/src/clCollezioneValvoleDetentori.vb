' Loads rows of the ValvoleDetentori table into this list, one clValvoleDetentori per record,
' filtered either by id or by a search text and sorted by brand and model. If no connection is
' passed it takes one from clHelperDBSqlCE and closes it at the end, while a caller's connection
' is left open. Errors are logged, not thrown, so the list may be partly filled.
Imports LogicalService
Imports System.Data.SqlServerCe


Public Class clCollezioneValvoleDetentori
    Inherits List(Of clValvoleDetentori)


    Public Sub New()
        MyBase.New

    End Sub

    Public Sub readFromDB(ByVal connection As SqlCeConnection,
                  ByVal _trova As String,
                  Optional ByVal ordine As String = " ASC",
                  Optional _id As Integer = 0)
        Dim closing As Boolean
        If IsNothing(connection) Then
            connection = clHelperDBSqlCE.getConnection

            closing = True
        End If
        ' A closed or broken connection means nothing is read and the list stays as it was.
        If Not IsNothing(connection) AndAlso Not connection.State = ConnectionState.Closed AndAlso Not connection.State = ConnectionState.Broken Then


            Using command As SqlCeCommand = connection.CreateCommand
                Try
                    command.CommandText = "SELECT * FROM ValvoleDetentori"
                    'parametri
                    If _id > 0 Then
                        ' A positive id wins, and the search text is then ignored.
                        command.CommandText &= " WHERE id=" & _id.ToString
                    Else
                        ' Empty search text adds no WHERE clause, so every row is read.
                        If Not _trova = "" Then
                            command.CommandText &= " WHERE [descrizione] LIKE @_c1 OR [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                            ' One parameter matches any of the three columns as a substring, e.g.
                            ' "abc" becomes "%abc%".
                            command.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                        End If

                    End If

                    ' Only "DESC", after trimming and ignoring case, sorts descending; any other
                    ' value, Nothing included, sorts ascending, and diametro always ascends.
                    Dim direzione As String = If(ordine IsNot Nothing AndAlso ordine.Trim.ToUpperInvariant = "DESC", " DESC", " ASC")
                    command.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, diametro", direzione)

                    Using reader As SqlCeDataReader = command.ExecuteReader
                        While reader.Read

                            Dim ele As New clValvoleDetentori
                            ele.readDataFromRecord(reader)
                            ' The list is never cleared, so repeated calls append to what it
                            ' already holds.
                            Me.Add(ele)

                        End While
                    End Using

                Catch ex As Exception
                    TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
                Finally
                    If closing Then connection.Close()

                End Try
            End Using


        End If
    End Sub


End Class
