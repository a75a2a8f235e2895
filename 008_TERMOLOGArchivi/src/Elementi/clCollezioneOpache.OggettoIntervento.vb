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

    End Class
End Namespace
