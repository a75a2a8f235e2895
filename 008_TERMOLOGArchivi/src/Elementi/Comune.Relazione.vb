Namespace Elementi
    Partial Public Class Comune
        ''' <summary>
        ''' Copies the municipality nomeComune, with its climate data, from the archive into the report database of
        ''' folderTemp, where the calculations read it.
        ''' </summary>
        Public Shared Sub CopiaComune_DaArchivioaRelazione(ByVal folderTemp As String, ByVal nomeComune As String)
            On Error Resume Next
            Dim c As New Comune
            Dim dbRelazione = Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)
            If c.RetrieveFromDb(nomeComune, Strumenti.Programma.Nome_db(), Nothing) Then
                ' the report's own row when it has one (updated), else a new row
                c.ID = FromComuneToId(nomeComune, dbRelazione)
                c.WriteOnDB(dbRelazione, Nothing, False)
            End If
        End Sub
    End Class
End Namespace
