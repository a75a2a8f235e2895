Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

Public Class ArchiviTests

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "arch_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>A copy of the shipped archive, which the build makes from its script.</summary>
    Private Shared Function ArchivioGenerale() As String
        Dim db = Path.Combine(Cartella(), "archiviogenerale.sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db)
        Return db
    End Function

    <Fact> Sub Archivio_aperto_e_interrogato_per_nome_del_materiale()
        Dim m As New Elementi.Materiale()
        m.RetrieveFromName(ArchivioGenerale(), "Mattoni pieni")
        Assert.Equal(0.72, m.Lambda, 3)
        Assert.Equal(1800.0, CDbl(m.Ro), 1)
    End Sub

    <Fact> Sub Trasmittanza_della_parete_dagli_strati_dell_archivio()
        Dim p As New Elementi.Opaca()
        p.RetrieveFromId(ArchivioGenerale(), 1)
        Assert.Equal(6, p.Materiali.Count)
        p.CalcolaU()
        ' 1 / (1/7.69 + 0.015/0.7 + 0.25/0.72 + 0.1/0.035 + 0.02/0.9 + 0.04)
        Assert.Equal(0.2926, p.U, 3)
    End Sub

    ' The structure archive tree of 021 (ctrSELEZIONE_Strutture) asks every kind as 1000: the shipped wall is in it,
    ' upright (a wall without its disposition was listed among the roofs of the envelope's menus).
    <Fact> Sub Albero_dell_archivio_elenca_la_parete_verticale()
        Dim c As New Elementi.clCollezioneOpache()
        c.RetrieveFromDBFast(ArchivioGenerale(), 1000, 10, "", False)
        Dim p = c.Single(Function(o) o.Nome = "Parete in mattoni pieni isolata")
        Assert.Equal("Verticale", p.Disposizione)
    End Sub

    <Fact> Sub Trasmittanza_strati_liminari_per_conduttanza_e_lambda_nulla_esclusa()
        Dim liminare As New Elementi.Materiale With {.Tipo = 0, .Lambda = 4, .Spessore = 300}
        Dim vuoto As New Elementi.Materiale With {.Tipo = 2, .Lambda = 0, .Spessore = 100}
        Dim muro As New Elementi.Materiale With {.Tipo = 2, .Lambda = 0.5, .Spessore = 250}
        Assert.Equal(1 / (0.25 + 0.5), Elementi.Opaca.CalcolaU({liminare, vuoto, muro}.ToList()), 4)
        Assert.Equal(0.0F, Elementi.Opaca.CalcolaU(New List(Of Elementi.Materiale)))
    End Sub

    <Fact> Sub Progetto_ed_edificio_salvati_e_ricaricati_dalla_cartella()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        p.Descrizione = "Villetta Rossi"
        p.Salva()
        Assert.True(File.Exists(Path.Combine(d, "ProgettoCorrente.xml")))
        Assert.Equal("Villetta Rossi", New clProgetto(d).Carica().Descrizione)

        Dim e As New Edificio.Edificio(True)
        e.Livelli(0).Nome = "Piano terra"
        e.UnitàImmobiliari(0).Nome = "Appartamento"
        Dim parete As New ElementiGrafici.Struttura With {.Nome = "Parete nord", .Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE}
        e.Livelli(0).Strutture.Add(parete)
        Dim ig = Path.Combine(d, "ignew.xml")
        Using w As New Xml.XmlTextWriter(ig, Text.Encoding.UTF8)
            w.WriteStartElement("Progetto")
            w.WriteStartElement("Edificio")
            e.WriteXml(w)
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Dim letto As New Edificio.Edificio(True)
        letto.Carica(ig)
        Assert.Equal("Piano terra", letto.Livelli(0).Nome)
        Assert.Equal("Appartamento", letto.UnitàImmobiliari(0).Nome)
        Assert.Equal(e.GUID, letto.GUID)
        Assert.Equal("Parete nord", letto.Livelli(0).Strutture.Single().Nome)
        Assert.Equal(parete.GUID, letto.Livelli(0).Strutture.Single().GUID)
    End Sub

End Class
