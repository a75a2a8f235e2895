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

        ''' <summary> setta Verifica (OggettoIntervento e sitrasm) delle strutture opache, come fanno
        ''' le collezioni di finestre, pavimenti e precalcolate; con ids Nothing o vuota tutte le righe </summary>
        Public Shared Sub SettaVerifiche(nomedb As String, verifica As Boolean, Optional ids As List(Of Integer) = Nothing)
            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
            Try
                Using cmd As SqlCeCommand = cnn.CreateCommand
                    Dim qry As String = "UPDATE Struttura SET OggettoIntervento=@verifica,sitrasm=@verifica"
                    cmd.Parameters.AddWithValue("@verifica", IIf(verifica, 1, 0))
                    If ids IsNot Nothing AndAlso ids.Count > 0 Then
                        Dim nomi As New List(Of String)
                        For i As Integer = 0 To ids.Count - 1
                            nomi.Add("@id" & i)
                            cmd.Parameters.AddWithValue("@id" & i, ids(i))
                        Next
                        qry &= " WHERE idStruttura IN (" & String.Join(",", nomi) & ")"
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

    End Class
End Namespace
