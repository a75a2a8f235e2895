Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports Xunit

Public Class QuoteStruttureLegge10Tests

    ' Ripartizione > quota involontaria per superficie with a cellar that is not heated: the heated flats share the
    ' whole 1000 thousandths between them and the cellar gets none.
    <Fact> Sub Quota_involontaria_per_superficie_senza_la_cantina_non_climatizzata()
        Dim uno As New Appartamento With {.Nome = "Interno 1", .QuotaRipartizioneInvolontaria = 60}
        Dim due As New Appartamento With {.Nome = "Interno 2", .QuotaRipartizioneInvolontaria = 40}
        Dim cantina As New Appartamento With {.Nome = "Cantina", .Tipo = Appartamento.E_TIPO.NON_CLIMATIZZATA, .QuotaRipartizioneInvolontaria = 100}
        Dim edi As New Edificio With {.Nome = "Edificio 1"}
        edi.Appartamenti.Add(uno)
        edi.Appartamenti.Add(due)
        edi.Appartamenti.Add(cantina)
        Dim edifici As New Edifici
        edifici.Add(edi)
        Dim dati As New RipartizioneSpese_DatiGenerali With {.RipartizioneUNI10200 = False,
            .RipartizioneQuotaInvolontaria = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.SUPERFICIE}

        Condominio.Calcola_Millesimi(edifici, dati)

        Assert.Equal(600.0, uno.Mill_cli, 6)
        Assert.Equal(400.0, due.Mill_cli, 6)
        Assert.Equal(0.0, cantina.Mill_cli, 6)
    End Sub

    ' Bonus > sostituzione of a wall already in the project, on the project's open connection: nothing is copied and
    ' the caller's connection stays open for the writes that follow.
    <Fact> Sub Struttura_gia_presente_lascia_aperta_la_connessione_del_chiamante()
        Dim d = Path.Combine(Path.GetTempPath(), "i102e_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim archivio = Path.Combine(d, "archiviogenerale.sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio)
        Dim rel = Path.Combine(d, "relazione.rel")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel)
        Dim primo As Integer
        ClGlobal.CopiaDaArchivioARelazione_Tabella_STRUTTURE(d, "Struttura", 1, archivio, True, primo)
        Assert.Equal(1, primo)

        Using cnn = clHelperDBSqlCE.getConnectionWrite(rel)
            Dim secondo As Integer
            ClGlobal.CopiaDaArchivioARelazione_Tabella_STRUTTURE(d, "Struttura", 1, archivio, True, secondo, "", "", cnn)
            Assert.Equal(ConnectionState.Open, cnn.State)
        End Using
    End Sub

    ' Contabilizzazione > the sample sheet in the Legge 10 format: the administrative and the urban section, the
    ' cadastral category and the floors each have their own column title.
    <Fact> Sub Modello_Legge10_con_tutte_le_intestazioni_catastali()
        Dim condo As New Condominio
        Using g As New Syncfusion.Windows.Forms.Grid.GridControl
            condo.EsportaLegge10(g)
            Assert.Equal(23, g.ColCount)
            Assert.Equal({"SEZ AMM", "SEZ URB", "CATEGORIA CAT", "PIANI"}, Enumerable.Range(20, 4).Select(Function(c) g(1, c).Text).ToArray())
        End Using
    End Sub

End Class
