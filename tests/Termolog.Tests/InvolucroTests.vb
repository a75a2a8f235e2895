Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

Public Class InvolucroTests

    Private Shared Function Campo(Of T)(o As Object, nome As String) As T
        Dim tipo = o.GetType()
        Dim p = tipo.GetProperty(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If p IsNot Nothing Then Return CType(p.GetValue(o), T)
        Return CType(tipo.GetField(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o), T)
    End Function

    ' A project whose database (the archive's copy) holds two opaque structures, loaded as the program does.
    Private Shared Function ProgettoConDueStrutture() As String
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "inv_" & Guid.NewGuid().ToString("N"))).FullName
        Dim db = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "INSERT INTO Struttura (descrizione,codice,tipo,k,Spessore,Disposizione,Percorso,Visibile) VALUES ('Solaio su cantina','S1','PAVIMENTO',0.8,300,'Orizzontale','',1)"
                c.ExecuteNonQuery()
            End Using
        End Using
        ClGlobal.folderTemp = cartella
        ClGlobal.prog = New clProgetto
        clDati.AggiornaStrutture(cartella, ClGlobal.prog, Nothing)
        Return db
    End Function

    Private Shared Function Descrizioni(db As String) As List(Of String)
        Dim l As New List(Of String)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "SELECT descrizione FROM Struttura ORDER BY IdStruttura"
                Using r = c.ExecuteReader()
                    While r.Read() : l.Add(r.GetString(0)) : End While
                End Using
            End Using
        End Using
        Return l
    End Function

    ' The structures list renames a structure of the project: the project database and the project's list follow.
    <Fact>
    Public Sub ListaStrutture_RinominaUnaStrutturaDelProgetto()
        Dim db = ProgettoConDueStrutture()
        Using lista As New Termolog.ctrStruttureLista
            lista.New_Load()
            Dim griglia = Campo(Of Syncfusion.Windows.Forms.Grid.GridControl)(lista, "gridStrutture")
            Assert.Equal(2, griglia.RowCount)
            Dim riga = Enumerable.Range(1, 2).Single(Function(r) griglia(r, 1).Text = "S1")
            griglia(riga, 2).Text = "Solaio verso cantina"
            Assert.True(lista.Registra())
            Assert.True(lista.NomiModificati)
        End Using
        Assert.Contains("Solaio verso cantina", Descrizioni(db))
        Assert.Contains(ClGlobal.prog.IstanzaProprieta.gb_Strutture.Skip(1), Function(s) s.Nome = "Solaio verso cantina")
    End Sub

    ' Two structures given the same code are refused: nothing is written and the error panel says why.
    <Fact>
    Public Sub ListaStrutture_CodiceDoppioNonRegistra()
        Dim db = ProgettoConDueStrutture()
        Dim prima = Descrizioni(db)
        Using lista As New Termolog.ctrStruttureLista
            lista.New_Load()
            Dim griglia = Campo(Of Syncfusion.Windows.Forms.Grid.GridControl)(lista, "gridStrutture")
            griglia(1, 1).Text = "X"
            griglia(2, 1).Text = "X"
            griglia(2, 2).Text = "Altro nome"
            Assert.False(lista.Registra())
            Assert.False(lista.NomiModificati)
            Assert.EndsWith("codice doppio", Campo(Of Label)(lista, "lblErrore").Text)
        End Using
        Assert.Equal(prima, Descrizioni(db))
    End Sub

    ' The hourly-model panel of a structure splits its areal heat capacity over the five nodes as the insulation
    ' position chosen with its buttons asks: distributed mass on three nodes, external insulation on one.
    <Fact>
    Public Sub PannelloDinamico_NodiSecondoPosizioneIsolante()
        Dim db = ProgettoConDueStrutture()
        Dim parete As New TERMOLOG.Archivi.Elementi.Opaca()
        parete.RetrieveFromId(db, 1)
        Using pannello As New Termolog.ctrOpaca_Dinamico
            pannello.p_Struttura = parete
            Dim nodi = Function() Enumerable.Range(1, 5).Select(Function(n) CDbl(Campo(Of TextBox)(pannello, "txtKEli" & n).Text)).ToList()
            Campo(Of DevComponents.DotNetBar.ButtonItem)(pannello, "btnCalcolaRC_distribuita").RaiseClick()
            Dim distribuita = nodi()
            Campo(Of DevComponents.DotNetBar.ButtonItem)(pannello, "btnCalcolaRC_esterna").RaiseClick()
            Dim esterna = nodi()
            ' the same capacity: spread over the five nodes, or held by one
            Assert.True(esterna.Sum() > 0)
            Assert.Equal(esterna.Sum(), distribuita.Sum(), 3)
            Assert.Equal(5, distribuita.Where(Function(k) k > 0).Count())
            Assert.Equal(1, esterna.Where(Function(k) k > 0).Count())
        End Using
    End Sub

    ' The building panel turns the units' cadastral sub-numbers (one each, or lists split on "," and ";") into runs
    ' of consecutive numbers; what is not a number goes to the other sub-numbers.
    <Fact>
    Public Sub Edificio_SubalterniInIntervalli()
        ClGlobal.prog = New clProgetto With {.Dati_Aggiuntivi_Edificio = New cl_Dati_Aggiuntivi_Edificio()}
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        ClGlobal.edificio.UnitàImmobiliari.Clear()
        For Each subalterno In {"3", "1, 2", "5;7", "A;8"}
            Dim ui As New TERMOLOG.Archivi.Edificio.UnitàImmobiliare("UI " & subalterno)
            ui.Dati_Aggiuntivi.Subalterno = subalterno
            ClGlobal.edificio.UnitàImmobiliari.Add(ui)
        Next
        Termolog.ctrEdificio.ScomponiSubalterni()
        Dim s = ClGlobal.prog.Dati_Aggiuntivi_Edificio.Subalterni
        Assert.Equal({"1", "5", "7"}, s.DaSub)
        Assert.Equal({"3", "5", "8"}, s.ASub)
        Assert.Equal({"A"}, s.AltriSub)
    End Sub

    ' The zones list of the plant wizards shows the project's zones; "restore" for hot water or cooling leaves
    ' out the zones without that service.
    <Fact>
    Public Sub ElencoZone_RipristinaSecondoIlServizio()
        ClGlobal.prog = New clProgetto
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        With ClGlobal.prog.IstanzaProprieta
            .gb_numZone = 2
            ReDim .gb_Zone(2)
            .gb_Zone(1) = New clProprietaProgetto.TIPO_ZONE With {.id = 11, .Nome = "Alloggio", .GUIDZona = "z1", .RAFFassente = True}
            .gb_Zone(2) = New clProprietaProgetto.TIPO_ZONE With {.id = 12, .Nome = "Negozio", .GUIDZona = "z2", .ACSassente = True}
        End With
        Using elenco As New Termolog.ctrElencoZone
            elenco.New_Load()
            Assert.Equal({11L, 12L}, elenco.Attive().Select(Function(x) CLng(x)))
            Dim ripristina = Campo(Of ToolStripButton)(elenco, "btnRipristina")
            elenco.Servizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
            ripristina.PerformClick()
            Assert.Equal({12}, elenco.Attive())
            Assert.Equal("01", elenco.Valori)
            elenco.Servizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
            ripristina.PerformClick()
            Assert.Equal({11}, elenco.Attive())
        End Using
    End Sub

    ' The overhang/obstruction panel of a window shows the picture of the kind; for an external obstruction it
    ' offers the angle only when no distance is given, and distance and height otherwise.
    <Fact>
    Public Sub OstruzioneAggetto_AngoloSoloSenzaDistanza()
        Using pannello As New Termolog.ctrOstruzioneAggetto
            pannello.Aggetto = New TERMOLOG.Archivi.Edificio.clAggetto With {.tipoAggetto = TERMOLOG.Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA, .OstruzioneEsterna_Angolo = 20}
            pannello.New_Load()
            Assert.True(Campo(Of PictureBox)(pannello, "PictureOstruzioneEsterna").Visible)
            Assert.False(Campo(Of PictureBox)(pannello, "PictureAggettoOrizzontale").Visible)
            Assert.True(Campo(Of Control)(pannello, "txtOstruzioneEsterna_Angolo").Visible)
            Assert.False(Campo(Of Control)(pannello, "txtOstruzioneEsterna_d").Visible)
            pannello.Aggetto.OstruzioneEsterna_d = 6
            pannello.New_Load()
            Assert.False(Campo(Of Control)(pannello, "txtOstruzioneEsterna_Angolo").Visible)
            Assert.True(Campo(Of Control)(pannello, "txtOstruzioneEsterna_h").Visible)
        End Using
    End Sub

    ' The envelope calculation, started from the data of another envelope as the comparisons start it, for one heated
    ' zone with a wall (U 0.5, 20 m²) and a window (U 2, 2 m²) toward outside, in a project heated in January only:
    ' U·A goes to its room and zone for the heated month alone, and to the cooling season as one value; the results
    ' are saved and the results grid shows them.
    <Fact>
    Public Sub Involucro_UnaZona_DispersioniVersoEsterno()
        Dim d = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "inv_" & Guid.NewGuid().ToString("N"))).FullName
        Dim p As New clProgetto
        p.ggMeseRiscaldamento(0) = 31
        ClGlobal.prog = p
        Dim zona As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(p, d) With {.Descrizione = "Alloggio"}
        Dim locale As New TERMOLOG.Archivi.Edificio.clLocale_11300(p, d) With {.Descrizione = "Soggiorno"}
        locale.collDispersioni.Add(New TERMOLOG.Archivi.Edificio.clDispersione_11300 With {.Verso = "Esterno", .U = 0.5, .AreaNetta = 20, .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA})
        locale.collDispersioni.Add(New TERMOLOG.Archivi.Edificio.clDispersione_11300 With {.Verso = "Esterno", .U = 2, .AreaNetta = 2, .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA})
        zona.collLocali.Add(locale)
        Dim nuovo = Function() New Termolog.clInvolucro_2017(New TERMOLOG.Archivi.Edificio.Edificio, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO)
        Dim dati = nuovo()
        dati.ZoneRiscaldate_INV = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate(p, d) From {zona}
        dati.ZoneNON_e_SerreSolari_INV = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti(p, d)
        dati.EdificiConfinanti_INV = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti(p, d)
        Dim calcolo = nuovo()
        calcolo.CaricaDati_e_Calcola(dati)
        Dim z = calcolo.ZoneRiscaldate_INV.Single()
        Assert.Equal(14.0, z.outINV.Hd_Risc(0), 6)
        Assert.Equal(0.0, z.outINV.Hd_Risc(6))
        Assert.Equal(14.0, z.outINV.Hd_Raff, 6)
        Assert.Equal(14.0, z.collLocali(0).outINV.Hd_Risc(0), 6)
        ' the window's share is kept apart as well
        Assert.Equal(4.0, z.outINV.Hd_Risc_Serramenti(0), 6)
        ' the whole run ends with the envelope results saved in the project's temp folder
        Assert.Single(IO.Directory.GetFiles(d, "Risultati_INVOLUCRO_*.xml"))
        ' and the heating results grid reads them back: one table for the zone, its monthly rows under the heading
        Using g As New Syncfusion.Windows.Forms.Grid.GridControl
            Dim griglia As New Termolog.clGriglia_Involucro(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, New TERMOLOG.Archivi.Edificio.Edificio, p, d, g)
            griglia.CreazioneTabelle()
            Dim titolo = Enumerable.Range(1, g.RowCount).Single(Function(r) g(r, 2).Text = "Alloggio")
            Assert.Equal("GEN", g(titolo + 1, 5).Text)
            Assert.Equal("QH,nd", g(titolo + 13, 2).Text)
        End Using
    End Sub

    ' The CONSIP envelope takes each zone's heat capacity from its area and the tabulated factor of its structure
    ' class; the 2019 CONSIP scheme gives the intermediate classes their own (midpoint) factor.
    <Fact>
    Public Sub InvolucroConsip_CapacitaTermicaDaFattoreStruttura()
        Dim capacita = Function(intervento As clProgetto.E_INTERVENTI_LEGGE90) As Double
                           Dim d = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "inv_" & Guid.NewGuid().ToString("N"))).FullName
                           Dim p As New clProgetto With {.TipoIntervento_Legge90 = intervento}
                           ClGlobal.prog = p
                           Dim zona As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(p, d) With {.Descrizione = "Scuola", .SupUtile = 100,
                               .TipoStrutturaConsip = TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.E_STRUTTURA_CONSIP.Leggera_Media}
                           Dim dati As New Termolog.clInvolucro_2017(New TERMOLOG.Archivi.Edificio.Edificio, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO)
                           dati.ZoneRiscaldate_INV = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate(p, d) From {zona}
                           dati.ZoneNON_e_SerreSolari_INV = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti(p, d)
                           dati.EdificiConfinanti_INV = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti(p, d)
                           Dim consip As New Termolog.clInvolucro_Consip(New TERMOLOG.Archivi.Edificio.Edificio, p, d, "") With {.StoCalcolandoSoloBtrx = True}
                           consip.CaricaDati_e_Calcola(dati)
                           Return consip.ZoneRiscaldate_INV.Single().outINV.Cm_J_K
                       End Function
        Assert.Equal(100 * 137500.0, capacita(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2), 3)
        Assert.Equal(100 * 110000.0, capacita(clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP), 3)
    End Sub

End Class
