' Keeps the studio's own record in a shared clAnagrafica, loading it with errors ignored and
' reloading it after helperPersone.ModificaDatiStudio edits it.
Imports TERMOLOG.Strumenti
Public Class AnagraficaStudio
    Public Shared Studio As New Elementi.clAnagrafica
    Public Shared Sub CaricaDati()
        On Error Resume Next

        Studio.RetrieveFromDbSqlce(0, True)
    End Sub
    Public Shared Sub ModificaDati()
        Try
            CaricaDati()
            Anagrafiche.helperPersone.ModificaDatiStudio()

            CaricaDati()

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)

        End Try
    End Sub

End Class
