Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

' A structure or a generator asked again for an id reads it again after a missing id or from another
' file, as a window does.
Public Class RiletturaPerIdTests

    ''' <summary>A project in its own folder holding the archive's wall 1 as its structure 1.</summary>
    Private Shared Function Relazione(archivio As String) As String
        Dim d = Path.Combine(Path.GetTempPath(), "i26b_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim rel = Path.Combine(d, "relazione.rel")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel)
        Dim id As Integer
        ClGlobal.CopiaDaArchivioARelazione_Tabella_STRUTTURE(d, "Struttura", 1, archivio, False, id)
        Assert.Equal(1, id)
        Return rel
    End Function

    <Fact> Sub Struttura_e_generatore_riletti_dopo_un_id_mancante_e_da_un_altro_file()
        Dim archivio = Path.Combine(Path.GetTempPath(), "i26b_" & Guid.NewGuid().ToString("N") & ".sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio)
        Dim rel1 = Relazione(archivio), rel2 = Relazione(archivio)
        Using cnn = clHelperDBSqlCE.getConnectionWrite(rel2), cmd = cnn.CreateCommand()
            cmd.CommandText = "UPDATE Struttura SET descrizione='Parete B' WHERE IdStruttura=1"
            cmd.ExecuteNonQuery()
        End Using

        Dim opa As New Elementi.Opaca()
        opa.RetrieveFromId(rel1, 1)
        opa.RetrieveFromId(rel1, 999)
        Assert.Equal(0, opa.Id)
        opa.RetrieveFromId(rel1, 1)
        Assert.Equal(1, opa.Id)
        opa.RetrieveFromId(rel2, 1)
        Assert.Equal("Parete B", opa.Nome)

        Dim a As New Elementi.Generatore With {.Marca = "Prova", .Nome = "Caldaia A"}
        Dim b As New Elementi.Generatore With {.Marca = "Prova", .Nome = "Caldaia B"}
        Dim archivio2 = archivio.Replace(".sdf", "_2.sdf")
        File.Copy(archivio, archivio2)
        Assert.Equal(a.WriteOnDB(archivio), b.WriteOnDB(archivio2))
        Dim gen As New Elementi.Generatore
        gen.RetrieveFromId(archivio, a.Id)
        gen.RetrieveFromId(archivio2, a.Id)
        Assert.Equal("Caldaia B", gen.Nome)
    End Sub

End Class
