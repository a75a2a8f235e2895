Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

Public Class StrutturaCopiataTests

    ' Strutture > archive tree > "Aggiungi la struttura alla relazione" in a project whose id 1 is taken: the copy gets
    ' a new id, its layers go with it and the structure already there keeps its own.
    <Fact> Sub Struttura_copiata_su_id_occupato_tiene_i_suoi_strati()
        Dim d = Path.Combine(Path.GetTempPath(), "i68a_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim archivio = Path.Combine(d, "archiviogenerale.sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio)
        Dim rel = Path.Combine(d, "relazione.rel")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel)

        ' The project's structure 1: the archive wall copied once, then renamed.
        Dim primo As Integer
        ClGlobal.CopiaDaArchivioARelazione_Tabella_STRUTTURE(d, "Struttura", 1, archivio, False, primo)
        Assert.Equal(1, primo)
        Using cnn = clHelperDBSqlCE.getConnectionWrite(rel), cmd = cnn.CreateCommand()
            cmd.CommandText = "UPDATE Struttura SET descrizione=@d WHERE IdStruttura=1"
            cmd.Parameters.AddWithValue("@d", "Parete del progetto")
            cmd.ExecuteNonQuery()
        End Using

        Dim nuovo As Integer
        ClGlobal.CopiaDaArchivioARelazione_Tabella_STRUTTURE(d, "Struttura", 1, archivio, False, nuovo)
        Assert.Equal(2, nuovo)

        Dim copia As New Elementi.Opaca()
        copia.RetrieveFromId(rel, nuovo)
        Assert.Equal("Parete in mattoni pieni isolata", copia.Nome)
        Assert.Equal(6, copia.Materiali.Count)
        Dim vecchia As New Elementi.Opaca()
        vecchia.RetrieveFromId(rel, 1)
        Assert.Equal("Parete del progetto", vecchia.Nome)
        Assert.Equal(6, vecchia.Materiali.Count)
    End Sub

End Class
