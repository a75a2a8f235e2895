Imports System.Data.SqlServerCe

Namespace Edificio
    Partial Public Class clCollezione_ZoneRiscaldate
        ''' <summary>
        ''' Deletes the heated zone with that id (ZoneRiscaldate and its ZoneRiscaldate2 rows) from the database; a
        ''' negative id clears both tables. Returns False when a delete failed.
        ''' </summary>
        Public Shared Function Elimina(pathDBSuCuiLavorare As String, id As Integer) As Boolean
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare)
            Try
                Using comm As SqlCeCommand = connection.CreateCommand()
                    For Each tabella In {"ZoneRiscaldate", "ZoneRiscaldate2"}
                        comm.Parameters.Clear()
                        If id < 0 Then
                            comm.CommandText = "DELETE FROM " & tabella
                        Else
                            comm.CommandText = "DELETE FROM " & tabella & " WHERE idZona=@id"
                            comm.Parameters.AddWithValue("@id", id)
                        End If
                        comm.ExecuteNonQuery()
                    Next
                End Using
                Return True
            Catch ex As Exception
                Return False
            Finally
                connection.Close()
            End Try
        End Function
    End Class
End Namespace
