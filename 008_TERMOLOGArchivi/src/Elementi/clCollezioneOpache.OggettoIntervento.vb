Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>
    ''' The opaque structures' collection (continued): every opaque structure of the project made object of the
    ''' intervention, as the windows', floors', bridges' and precalculated structures' collections do (021's H'T
    ''' alert sets them all together).
    ''' </summary>
    Partial Public Class clCollezioneOpache

        Public Shared Sub SettaOggettoIntervento(nomedb As String)
            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
            Try
                Using cmd As SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = "UPDATE Struttura SET OggettoIntervento=1"
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                cnn.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Sets the verification flag (OggettoIntervento and sitrasm) of the opaque structures, as
        ''' the floors' and precalculated structures' collections do. With ids Nothing or empty,
        ''' every row is updated.
        ''' </summary>
        Public Shared Sub SettaVerifiche(nomedb As String, verifica As Boolean, Optional ids As List(Of Integer) = Nothing)
            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
            Try
                Using cmd As SqlCeCommand = cnn.CreateCommand
                    Dim qry As String = "UPDATE Struttura SET OggettoIntervento=@verifica,sitrasm=@verifica"
                    cmd.Parameters.AddWithValue("@verifica", If(verifica, 1, 0))
                    If ids IsNot Nothing AndAlso ids.Count > 0 Then
                        Dim nomi As New List(Of String)
                        For i = 0 To ids.Count - 1
                            nomi.Add("@id" & i)
                            cmd.Parameters.AddWithValue("@id" & i, ids(i))
                        Next
                        qry &= " WHERE Idstruttura IN (" & String.Join(",", nomi) & ")"
                    End If
                    cmd.CommandText = qry
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                cnn.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Writes the verification options of every opaque structure in the list. A connection
        ''' passed in is left open; only one opened here is closed.
        ''' </summary>
        Public Sub WriteOnDB_OpzioniVerifiche(nomeDB As String, Optional cnn As SqlCeConnection = Nothing)
            Dim mustClose As Boolean = cnn Is Nothing
            Try
                If cnn Is Nothing Then cnn = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                For Each op As Opaca In Me
                    Using cmd As SqlCeCommand = cnn.CreateCommand
                        cmd.CommandText = "UPDATE Struttura SET OggettoIntervento=@ogg, sitrasm=@trasm, Uprima=@uprima, insufflaggio=@insuff WHERE Idstruttura=@id"
                        cmd.Parameters.AddWithValue("@ogg", If(op.StrutturaOggettoIntervento, 1, 0))
                        cmd.Parameters.AddWithValue("@trasm", If(op.siTrasm, 1, 0))
                        cmd.Parameters.AddWithValue("@uprima", op.UPrima)
                        cmd.Parameters.AddWithValue("@insuff", op.Insufflaggio)
                        cmd.Parameters.AddWithValue("@id", op.Id)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            Catch ex As Exception
                Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                If mustClose Then
                    cnn.Close()
                    cnn = Nothing
                End If
            End Try
        End Sub

    End Class
End Namespace
