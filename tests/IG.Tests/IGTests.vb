Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.IG
Imports Xunit

Public Class IGTests

    ' Assigning a structure to façade groups: the groups already written are shown as tokens and
    ' OK writes the chosen ones back, joined by ";".
    <Fact>
    Public Sub GruppoDellaStrutturaRiscrittoDaiToken()
        Dim s As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE)
        s.Grafica.Gruppo = "Facciata N;Copertura;"
        Using f As New frmEdificio_Gruppo With {.Struttura = s}
            f.Show()
            Application.DoEvents()
            f.AcceptButton.PerformClick()
        End Using
        Assert.Equal("Facciata N;Copertura", s.Grafica.Gruppo)
    End Sub

    ' A command added to the IG's bar goes into the group its tag names; clicking the copy there
    ' reaches the IG through eventoClick.
    <Fact>
    Public Sub PulsanteNelGruppoDelTag()
        Dim bar As New ctrBarraComandi, cliccato As Object = Nothing
        AddHandler bar.eventoClick, Sub(s, e) cliccato = s
        bar.AggiungiPulsante(New DevComponents.DotNetBar.ButtonItem("btnSfondo", "Sfondo") With {.Tag = "D"}, False)
        bar.ContainerSfondo.SubItems(0).RaiseClick()
        Assert.Equal("btnSfondo", DirectCast(cliccato, DevComponents.DotNetBar.ButtonItem).Name)
        Assert.False(bar.isEmpty())
    End Sub

    ' Rotating the drawing: the angle confirmed with OK is offered again the next time.
    <Fact>
    Public Sub AngoloDiRotazioneRicordato()
        Using f As New frmRuota
            f.Show()
            f.Angolo = 30
            f.AcceptButton.PerformClick()
        End Using
        Using f As New frmRuota
            f.Show()
            Application.DoEvents()
            Assert.Equal(30.0, f.Angolo)
            f.Close()
        End Using
    End Sub

    ' A new level from the level form: it takes the heights typed and, when asked, a copy of the current level's room.
    <Fact>
    Public Sub NuovoLivelloConCopiaDelLocale()
        Dim ed As New TERMOLOG.Archivi.Edificio.Edificio
        Dim terra As New TERMOLOG.Archivi.Edificio.Livello With {.Nome = "Terra", .hNetta = 2.7, .hSof = 0.3}
        Dim locale As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE) With {.Nome = "Soggiorno"}
        locale.Grafica.Punti = New List(Of PointF) From {New PointF(0, 0), New PointF(4, 0), New PointF(4, 3), New PointF(0, 3)}
        terra.Strutture.Add(locale)
        ed.Livelli.Add(terra)
        Dim nuovo As New TERMOLOG.Archivi.Edificio.Livello With {.Nome = "Primo", .hNetta = 3}
        Using f As New frmEdificio_Livello(False) With {.Edificio = ed, .Livello = nuovo, .Livello_Corrente = ed.Livelli.IndexOf(terra)}
            f.chkCopiaStrutture.Checked = True
            f.Show()
            Application.DoEvents()
            f.AcceptButton.PerformClick()
            Assert.True(f.Ultimo)
        End Using
        Assert.Equal(3.0, nuovo.hNetta, 3)
        Assert.Equal("Soggiorno", nuovo.Strutture.Single().Nome)
        Assert.Equal(4, nuovo.Strutture.Single().Grafica.Punti.Count)
    End Sub

    ' The heat-loss analysis of a level: a room drawn with its four walls, and each wall is told the room it bounds.
    <Fact>
    Public Sub MuriAssociatiAlLocale()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = New TERMOLOG.Archivi.clProgetto
            Dim liv = ig.pEdificio.Livelli(0)
            Dim locale As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE) With {.Nome = "Soggiorno"}
            locale.Grafica.Punti = New List(Of PointF) From {New PointF(0, 0), New PointF(4, 0), New PointF(4, 3), New PointF(0, 3)}
            liv.Strutture.Add(locale)
            Dim angoli = locale.Grafica.Punti
            For k = 0 To 3
                Dim muro As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.Disperdente_chiuso_muro) With {.Spessore = 0.3}
                muro.Grafica.Punti = New List(Of PointF) From {angoli(k), angoli((k + 1) Mod 4)}
                liv.Strutture.Add(muro)
            Next
            ig.Dispersioni_Calcola()
            Assert.NotEmpty(locale.GUID)
            Assert.Equal(5, liv.Strutture.Count)
            Assert.All(liv.Strutture.Cast(Of Struttura).Where(Function(x) x IsNot locale), Sub(m) Assert.Equal(locale.GUID, m.GUIDLocale))
        End Using
    End Sub

    ' Importing a gbXML file (the IG's import, handed to Helper_gbXML): the storey becomes a level of the building
    ' and the space's outline reaches it as a room.
    <Fact>
    Public Sub ImportaGbXML_PianoELocale()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "gbxml_" & Guid.NewGuid().ToString("N"))).FullName
        Dim db = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db)
        ' the report database's tables the import reads after the archive's own (empty: no zone in the project yet)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            For Each t In {"ZoneRiscaldate(idZona)", "ZoneRiscaldate2(IDZona)", "Locali(IdZona)", "ZoneNonRiscaldate(IDZonaN,Guid)", "Finestre_Associazioni(idstruttura)",
                           "Finestre(Descriziones,DoveDisperdo,Uw)", "Pavimenti(Descrizione,DoveDisperdo,htot)"}
                Using c = cn.CreateCommand()
                    c.CommandText = "CREATE TABLE " & t
                    c.ExecuteNonQuery()
                End Using
            Next
        End Using
        TERMOLOG.Archivi.ClGlobal.folderTemp = cartella
        TERMOLOG.Archivi.ClGlobal.prog = New TERMOLOG.Archivi.clProgetto
        TERMOLOG.Archivi.ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        Assert.True(Helper_gbXML.gbXML_Importa(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "edificio.gbxml.xml"), db, True))
        ' the project's own empty level goes; the storey, its room (4 corners) and the wall on its side stay
        Dim piano = TERMOLOG.Archivi.ClGlobal.edificio.Livelli.Cast(Of TERMOLOG.Archivi.Edificio.Livello).Single()
        Assert.Equal("Piano terra", piano.Nome)
        Dim strutture = piano.Strutture.Cast(Of Struttura).ToList()
        Assert.Equal(4, strutture.Single(Function(x) x.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE).Grafica.Punti.Count)
        Assert.Equal(2, strutture.Single(Function(x) x.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE).Grafica.Punti.Count)
        Assert.Equal("Roma", TERMOLOG.Archivi.ClGlobal.prog.Comune)
    End Sub

    ' The level and room panels as the IG shows them: the levels list has the building's level, the
    ' plant's room panel the room's name.
    <Fact>
    Public Sub PannelliLivelliELocale()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = New TERMOLOG.Archivi.clProgetto
            ig.pEdificio.Livelli(0).Nome = "Terra"
            ig.pEdificio.Livelli(0).Strutture.Add(New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE) With {.Nome = "Soggiorno"})
            ig.Show()
            ig.Livelli_CreaControllo()
            ig.Livelli_Aggiorna()
            Dim livelli = ig.Controls.Find("ctrLivelli", True).OfType(Of ctrLivelli).Single()
            Dim albero = livelli.Controls.OfType(Of DevComponents.AdvTree.AdvTree).Single()
            Assert.Equal("Terra", albero.Nodes.Cast(Of DevComponents.AdvTree.Node).Single().Text)
        End Using
        Using f As New Form, pannello As New ctrLocale With {.locale = New TERMOLOG.Archivi.clLocaleImpianti With {.NomeLocale = "Soggiorno"}}
            f.Controls.Add(pannello)
            f.Show()
            pannello.New_Load()
            Assert.Equal("Soggiorno", pannello.Controls.Find("txtLocale", True).Single().Text)
        End Using
    End Sub
End Class
