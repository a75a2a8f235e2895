Imports TERMOLOG.Strumenti

Namespace Elementi
    Partial Public Class Comune
        ''' <summary>
        ''' Copies the municipality, with its climate data, from the general archive into the report database of the
        ''' project folder, over the one of the same name already there. A name the archive lacks copies nothing.
        ''' </summary>
        Public Shared Sub CopiaComune_DaArchivioaRelazione(ByVal folder As String, ByVal nomeComune As String)
            Dim c As New Comune
            If Not c.RetrieveFromDbSqlCE(nomeComune, Programma.Nome_db) Then Exit Sub
            Dim nomeRelazione As String = Programma.Nome_dbRelazioneCorrente(folder)
            Dim presente As New Comune
            c.ID = If(presente.RetrieveFromDb(nomeComune, nomeRelazione, Nothing), presente.ID, 0)
            c.WriteOnDB(nomeRelazione, Nothing, False)
        End Sub

        ''' <summary>
        ''' Sets the altitude of the municipality of that name in the database nomeDB; a name it lacks changes nothing.
        ''' </summary>
        Public Shared Sub SetAltitudine_Relazione(ByVal nomeComune As String, ByVal altitudine As Double, ByVal nomeDB As String)
            Dim c As New Comune
            If Not c.RetrieveFromDb(nomeComune, nomeDB, Nothing) Then Exit Sub
            c.Altezza = altitudine
            c.WriteOnDB(nomeDB, Nothing, False)
        End Sub

        ''' <summary>
        ''' The cadastral code of the municipality of that name in the general archive; "" for a name it lacks.
        ''' Named by 021's general-data panel.
        ''' </summary>
        Public Shared Function GetCategoriaCatastale_SqlCE(ByVal nomeComune As String) As String
            Dim c As New Comune
            If Not c.RetrieveFromDbSqlCE(nomeComune, Programma.Nome_db) Then Return ""
            Return c.CategoriaCatastale
        End Function

        ''' <summary>
        ''' Loads the municipality's hourly climate into the report's hourly engine (ClGlobal.motoreh) and saves the
        ''' engine in the report folder, as the engine's results panel does. Named by 021's general-data panel,
        ''' which runs it off the UI thread.
        ''' </summary>
        Public Shared Sub CaricaDatiClimaMotoreOrarioRelazione(ByVal comune As Comune)
            ClGlobal.getMotoreH().ImportaDatiClimatici(comune, True)
        End Sub
    End Class
End Namespace
