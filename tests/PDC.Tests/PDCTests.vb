Imports PDC.ProgettoPDC
Imports Xunit

Public Class PDCTests

    ' A new project, as frmMAIN makes it, starts with one heat pump to size.
    <Fact>
    Public Sub NuovoProgettoHaUnaPompaDiCalore()
        Dim p As New clPDC
        Assert.Single(p.generatori)
        Assert.Equal(clWizardImpianti_Generatori.E_GENERATORI.PDC, p.generatori(0).Tipo)
    End Sub

    ' Hot water of a dwelling (use 0) from its floor area: 100 m² need 1.067 * 100 + 36.67 L a day, and January's
    ' heat is 1.162 Wh/(L K) * that volume * 30 K * 31 days, with 7.4% lost in distribution.
    <Fact>
    Public Sub CalcoloACSResidenziale()
        Dim p As New clPDC With {.Uso = 0}
        p.Calcola_ACS(100)
        Assert.Equal(143.37, p.pVolACS, 2)
        Assert.Equal(1.162 * 143.37 * 30 * 31 / 1000 / 0.926, p.GetQwnd(0), 1)
    End Sub

    ' A hotel (use 5) with the per-guest choice is not a dwelling: 65 L for each of its 10 guests.
    <Fact>
    Public Sub CalcoloACSAlbergoPerOspite()
        Dim p As New clPDC With {.Uso = 5, .ACSScelta = 2, .ACSNumero = 10}
        p.Calcola_ACS(100)
        Assert.Equal(650.0F, p.pVolACS)
    End Sub

    ' Data entered (address, use, a room) is saved as the program saves PDCSmart.xml and read back.
    <Fact>
    Public Sub SalvaERiapri()
        Dim p As New clPDC With {.Comune = "Torino", .Indirizzo = "Via Roma", .Uso = 4, .Sup = 120}
        p.locali.Add(New ProgettoPDC.clLocale With {.nome = "Cucina", .S = 20, .V = 54})
        p.locali(0).schedH(0)(7) = 1
        p.locali(0).schedH(0)(8) = 2
        Dim f = IO.Path.GetTempFileName()
        Using w As New Xml.XmlTextWriter(New IO.StreamWriter(f))
            p.WriteXml(w)
        End Using
        Dim q As New clPDC
        Using r As New Xml.XmlTextReader(New IO.StreamReader(f))
            r.XmlResolver = Nothing
            q.ReadXml(r)
        End Using
        IO.File.Delete(f)
        Assert.Equal("Via Roma", q.Indirizzo)
        Assert.Equal(4, q.Uso)
        Assert.Equal(120.0F, q.Sup)
        Assert.Equal("Cucina", Assert.Single(q.locali).nome)
        Assert.Equal(20.0F, q.locali(0).S)
        ' the heating schedule keeps its set-back (1) and set-point (2) hours
        Assert.Equal(CByte(1), q.locali(0).schedH(0)(7))
        Assert.Equal(CByte(2), q.locali(0).schedH(0)(8))
    End Sub

    ' Report: the shipped templates (copied to the user's Templates folder as the start steps copy them) are filled
    ' with the project's address and municipality on the cover and its rooms in chapter 2.
    <Fact>
    Public Sub RelazioneDalModello()
        IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates())
        For Each modello In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"))
            IO.File.Copy(modello, IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), IO.Path.GetFileName(modello)), True)
        Next
        TERMOLOG.Archivi.ClGlobal.prog = New TERMOLOG.Archivi.clProgetto With {.istanzaComune = New TERMOLOG.Archivi.Elementi.Comune}
        frmMAIN.ilProgetto = New clPDC With {.Comune = "Torino", .Indirizzo = "Via Roma", .civico = "7"}
        frmMAIN.ilProgetto.locali.Add(New ProgettoPDC.clLocale With {.nome = "Soggiorno", .S = 24})
        Dim out = IO.Path.Combine(IO.Path.GetTempPath(), "pdc_relazione_test.docx")
        Dim r As New clRelazionePDC With {.BackgroundWorker1 = New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}}
        r.stampa(out)
        Assert.True(IO.File.Exists(out), "no report")
        Dim testo = New Syncfusion.DocIO.DLS.WordDocument(out).GetText()
        Assert.Contains("Via Roma 7", testo)
        Assert.Contains("Torino", testo)
        Assert.Contains("locali: Soggiorno", testo)
    End Sub
    ' Calcolo panel: shown in a window, its chart draws a room's hourly heating (+) and cooling (-) power, as the
    ' calculation does for each room, and writes it as grafico-0.png in the temporary folder for the report.
    <Fact>
    Public Sub PannelloCalcoloDisegnaIlGraficoDelLocale()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Path.Combine(IO.Path.GetTempPath(), "pdc_grafico_test")
        IO.Directory.CreateDirectory(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Dim ore = 72
        Dim p As New clPDC With {.fihnd = New Single(ore - 1) {}, .mese = New Integer(ore - 1) {}}
        Dim locale As New ProgettoPDC.clLocale With {.nome = "Soggiorno", .fihnd = New Single(ore - 1) {}}
        p.locali.Add(locale)
        Dim motore As New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016(True)
        motore.climate = New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate(ore - 1) {}
        For i = 0 To ore - 1
            p.mese(i) = If(i < 24, 1, 2)
            locale.fihnd(i) = CSng(3000 * Math.Sin(i * Math.PI / 12))
            motore.climate(i) = New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {.hour = i Mod 24 + 1}
        Next
        frmMAIN.ilProgetto = p
        ctrCalcolo.MotoreOrarioT = New List(Of EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016) From {motore}
        Dim png = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "grafico-0.png")
        IO.File.Delete(png)
        Using f As New Form With {.Width = 900, .Height = 700}
            Dim pannello As New ctrCalcolo With {.Dock = DockStyle.Fill}
            f.Controls.Add(pannello)
            f.Show()
            Application.DoEvents()
            Dim grafico = pannello.Controls.Find("Chart1", False).Single()
            grafico.Width = 600
            grafico.Height = 300
            ctrRisultati_VerificaPDC.DisegnaIlGrafico(grafico, 0)
            Application.DoEvents()
        End Using
        Using img As New Drawing.Bitmap(png)
            Dim rosso = False, blu = False
            For x = 0 To img.Width - 1
                For y = 0 To img.Height - 1
                    Dim c = img.GetPixel(x, y)
                    rosso = rosso OrElse c.R > c.B + 30
                    blu = blu OrElse c.B > c.R + 30
                Next
            Next
            Assert.True(rosso, "no heating points")
            Assert.True(blu, "no cooling points")
        End Using
    End Sub

    ' The hourly calculation the calculation tab runs behind its demo check (PreparaVariabiliGlobali, then Calcolo): two rooms,
    ' each with a south wall and a window in it, the municipality in the archive (the municipality editor's save) with its
    ' hourly climate imported. Each room gets an hourly heating need at 0 °C outside, and its chart is drawn for the report.
    <Fact>
    Public Sub CalcoloOrarioDiDueLocali()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim mi As New TERMOLOG.Archivi.Elementi.Comune With {.Nome = "Milano", .Nazione = "Italia", .Provincia = "MI", .ZonaClimatica_INDICE = 5, .GradiGiorno = 2404, .Altezza = 122,
            .LatitudineG = 45, .LatitudineM = 28, .LongitudineG = 9, .LongitudineM = 11, .DataInizio = New Date(2010, 10, 15), .DataFine = New Date(2010, 4, 15), .N_GG_Riscaldamento = 183}
        For m = 0 To 11
            mi.Temperatura_MediaMensile_2013(m) = {1.7, 4.2, 9.2, 14, 17.9, 22.5, 25.1, 24.1, 20.4, 14, 7.9, 3.1}(m)
            mi.Irradiazione_Diretta_H_2013(m) = {2, 4, 7, 10, 13, 15, 16, 13, 9, 5, 2, 2}(m)
            mi.Irradiazione_Diffusa_H_2013(m) = {2, 3, 5, 7, 8, 9, 8, 7, 5, 4, 2, 2}(m)
            mi.Pe_2013(m) = 800 + 50 * m
            mi.DeltaTheta_2013(m) = 8
        Next
        Assert.True(mi.WriteOnDBSqlCE(db))
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pdc_" & Guid.NewGuid().ToString("N"))).FullName
        TERMOLOG.Archivi.ClGlobal.folderTemp = cartella
        Dim rel = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel, True)
        ' the project's structures in its report database: a window (1.2 x 1.0 m, Uw 2) and a precalculated wall (U 0.8)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & rel)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "INSERT INTO Finestre (DescrizioneS,TTot,Uw,ag1,af1,kg1,kf1,lg1,kl1,Larghezza1,Altezza1,Sopraluce_1,sottoluce_1,Tipo_1,OggettoIntervento,TrasmTau,g,boolNessunaSchermaturaMobile,Preferita,DoveDisperdo) VALUES ('Finestra',2,2,1,0.2,1.8,2.5,4,0.06,120,100,0,0,0,0,0,0.6,1,0,'Esterno')"
                c.ExecuteNonQuery()
            End Using
        End Using
        Dim parete As New TERMOLOG.Archivi.Elementi.Precalcolata With {.Nome = "Muratura", .Tipo = TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE, .U = 0.8, .Capacita = 150, .DisperdeVerso = "Esterno"}
        parete.writeOnDB(rel)
        TERMOLOG.Archivi.ClGlobal.prog = New TERMOLOG.Archivi.clProgetto
        Dim p As New clPDC With {.Comune = "Milano"}
        For Each nome In {"Soggiorno", "Camera"}
            Dim l As New ProgettoPDC.clLocale With {.nome = nome, .S = 20, .V = 54}
            p.locali.Add(l)
            p.dispersioni.Add(New clDispersione With {.locale = nome, .tipo = "Parete", .precalcolata = True, .iddb = parete.Id, .sup = 15, .detrai = 1.2, .orienta = "S", .beta = 90, .verso = "Esterno", .U = 0.8})
            p.dispersioni.Add(New clDispersione With {.locale = nome, .tipo = "Finestra", .iddb = 1, .sup = 1.2, .orienta = "S", .beta = 90, .verso = "Esterno", .U = 2})
        Next
        frmMAIN.ilProgetto = p
        frmMAIN.PreparaVariabiliGlobali()
        ' the municipality's hourly climate, as the climate import saves it: 31 January and two February days at 0 °C
        Dim clima As New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016(True)
        clima.climate = Enumerable.Range(0, 72).Select(Function(i) New EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {
            .year = 2010, .month = If(i < 24, 1, 2), .monthday = If(i < 24, 31, i \ 24), .day = If(i < 24, 31, 31 + i \ 24), .hour = 1 + i Mod 24, .week = 5, .tetae_air = 0, .H = 3, .vw = 2}).ToArray()
        clima.SalvaClima(EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.GetXML_DatiClimatici(TERMOLOG.Archivi.ClGlobal.prog.istanzaComune.GUID), True, False)
        Using f As New Form With {.Width = 900, .Height = 700}
            Dim pannello As New ctrCalcolo With {.Dock = DockStyle.Fill, .folderTemp = cartella}
            f.Controls.Add(pannello)
            f.Show()
            Application.DoEvents()
            pannello.Calcolo(True)
        End Using
        For i = 0 To 1
            Dim locale = p.locali(i)
            Assert.Equal(72, locale.fihnd.Length)
            Assert.True(locale.fihnd.Skip(24).All(Function(w) w > 0), locale.nome)
            Assert.True(locale.maxh > 0)
            Assert.True(IO.File.Exists(IO.Path.Combine(cartella, "grafico-" & i & ".png")))
        Next
    End Sub

    ' A new project (frmMAIN's IO_Nuovo) gets its report database from the installed empty one, brought up to date, so
    ' the structures wizard's load takes the archive's materials into it; a room with a wall in the envelope grid, its
    ' area, L and H typed under the grid's own headers, is saved by Registra under the room's name with the typed sizes.
    <Fact>
    Public Sub NuovoProgettoSalvaLaGrigliaDellInvolucro()
        For Each db In {TERMOLOG.Strumenti.Programma.Nome_db(), TERMOLOG.Strumenti.Programma.Nome_dbRelazioneVuota()}
            db = db.Replace("\"c, IO.Path.DirectorySeparatorChar)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf")), db, True)
        Next
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pdc_" & Guid.NewGuid().ToString("N"))).FullName
        Using m As New frmMAIN
            GetType(frmMAIN).GetMethod("IO_Nuovo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {True})
        End Using
        Assert.True(TERMOLOG.Archivi.Elementi.clCollezioneMateriali.AggiornaRelazioneConMateriali(True, TERMOLOG.Archivi.ClGlobal.folderTemp, False, 0) > 0, "no materials in the report database")
        Dim struttura As New clStruttura With {.nome = "Muratura", .iddb = 1, .precalcolata = True, .U = 0.8, .verso = "Esterno", .tipo = "Parete"}
        frmMAIN.ilProgetto.strutture.Add(struttura)
        frmMAIN.ilProgetto.dispersioni.Add(New clDispersione With {.locale = "Soggiorno", .nome = "Muratura", .tipo = "Parete", .guidStruttura = struttura.guid, .iddb = 1, .precalcolata = True, .verso = "Esterno", .U = 0.8, .orienta = "S", .beta = 90})
        Using f As New Form With {.Width = 1400, .Height = 700}
            Dim griglia As New ctrDispersioniGriglia With {.Dock = DockStyle.Fill}
            f.Controls.Add(griglia)
            f.Show()
            griglia.New_Load()
            Dim foglio = DirectCast(griglia.Controls.Find("foglio", True).Single(), Syncfusion.Windows.Forms.Grid.GridControl)
            Dim colonna = Function(testa As String) Enumerable.Range(1, foglio.ColCount).First(Function(c) foglio(0, c).Text = testa)
            foglio(2, colonna("A [m²]")).Text = "12,5"
            foglio(2, colonna("L [m]")).Text = "5"
            foglio(2, colonna("H [m]")).Text = "2,5"
            griglia.Registra()
        End Using
        Dim d = Assert.Single(frmMAIN.ilProgetto.dispersioni)
        Assert.Equal("Soggiorno", d.locale)
        Assert.Equal(12.5F, d.sup)
        Assert.Equal(5.0F, d.L)
        Assert.Equal(2.5F, d.H1)
    End Sub

    ' The photo documentation's add button is shown by its symbol alone; the code gives it the tooltip header AGGIUNGI,
    ' which the button shows in the glyph's place (it drew an empty grey box).
    <Fact>
    Public Sub PulsanteAggiungiImmagineSiLegge()
        Using f As New Form With {.Width = 900, .Height = 700}
            Dim pannello As New ctrFoto_Collezione With {.Dock = DockStyle.Fill}
            f.Controls.Add(pannello)
            f.Show()
            Application.DoEvents()
            Dim b = pannello.Controls.Find("btnAggiungiImmagine", True).Single()
            b.Width = 80
            Using bmp As New Drawing.Bitmap(b.Width, b.Height)
                b.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, b.Width, b.Height))
                Dim scuri = 0
                For x = 4 To bmp.Width - 5
                    For y = 4 To bmp.Height - 5
                        Dim c = bmp.GetPixel(x, y)
                        If CInt(c.R) + c.G + c.B < 300 Then scuri += 1
                    Next
                Next
                Assert.True(scuri > 10, "no caption drawn")
            End Using
        End Using
    End Sub

    ' The structures wizard navigates with its own buttons under the pages: its load hides the wizard's footer
    ' (FooterHeight 0), whose Back/Next/Finish/Cancel stood as a second row of empty buttons.
    <Fact>
    Public Sub WizardStruttureSenzaSecondaFilaDiPulsanti()
        Using f As New Form With {.Width = 1100, .Height = 700}
            Dim wiz As New ctrStrutture_Wizard With {.Dock = DockStyle.Fill}
            f.Controls.Add(wiz)
            wiz.New_Load()
            f.Show()
            Application.DoEvents()
            Dim avanti = wiz.Controls.Find("Wizard1", True).Single().Controls.Cast(Of Control)().
                SelectMany(Function(c) c.Controls.Cast(Of Control)()).First(Function(b) b.Text = "Avanti >")
            Assert.False(avanti.Visible)
        End Using
    End Sub

    ' The structures wizard's wall page: a wall checked gets the first side it may lose heat to (outside), so the wizard
    ' makes it with that side (all the sides were greyed out and no wall could be made).
    <Fact>
    Public Sub WizardStruttureParetiVersoEsterno()
        Using pagina As New ctrStrutture_Wizard_Struttura
            pagina.New_Load(TERMOLOG.Archivi.Elementi.clWizardStrutture_Opaca.CreaOpaca(TERMOLOG.Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA.CV_28))
            pagina.Selezionata = True
            Dim parete = Assert.Single(pagina.GetStruttureSelezionate())
            Assert.Equal("Esterno", TERMOLOG.Archivi.ClGlobal.VERSO_DaEnumAStringa(parete.Verso))
        End Using
    End Sub

    ' The wizard's windows page: width and height typed into the grid's row, one after the other as a user tabs on (each
    ' edit's end renames the rows between BeginUpdate and EndUpdate), make one window of that size.
    <Fact>
    Public Sub WizardStruttureSerramentoDallaGriglia()
        Using f As New Form With {.Width = 1100, .Height = 600}
            Dim pagina As New ctrStrutture_Wizard_Serramenti With {.Dock = DockStyle.Fill}
            f.Controls.Add(pagina)
            f.Show()
            pagina.New_Load(New List(Of TERMOLOG.Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA) From {TERMOLOG.Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_07})
            Dim griglia = DirectCast(pagina.Controls.Find("gridFinestre", True).Single(), DataGridView)
            For Each cella In {Tuple.Create(1, "120"), Tuple.Create(2, "140"), Tuple.Create(3, "")}
                griglia.CurrentCell = griglia.Rows(0).Cells(cella.Item1)
                If cella.Item2 = "" Then Exit For
                griglia.BeginEdit(True)
                griglia.EditingControl.Text = cella.Item2
            Next
            Dim finestra = Assert.Single(pagina.GetStruttureSelezionate())
            Assert.Equal(120.0, finestra.Larghezza)
            Assert.Equal(140.0, finestra.Altezza)
            Assert.Equal("SER.07 [120x140]", finestra.Nome)
        End Using
    End Sub

    ' The envelope's structure list shows a window of the report database with its size, for a room to take (a window
    ' had no geometry to read its size into, and the list stopped at it).
    <Fact>
    Public Sub ElencoStruttureMostraLaFinestraConLeMisure()
        Dim rel = IO.Path.Combine(IO.Path.GetTempPath(), "pdc_" & Guid.NewGuid().ToString("N") & ".rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel, True)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & rel)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "INSERT INTO Finestre (DescrizioneS,Guid,Codice,Uw,Larghezza1,Altezza1,DoveDisperdo,DataModifica) VALUES ('SER.07 [120x140]','g1','SER.07',2,120,140,'Esterno','2026-01-01')"
                c.ExecuteNonQuery()
            End Using
        End Using
        Using selettore As New TERMOLOG.Archivi.ctrSelettoreStrutture With {.nomedb = rel}
            selettore.New_Load()
            Dim albero = DirectCast(selettore.Controls.Find("AdvTree1", True).Single(), DevComponents.AdvTree.AdvTree)
            Dim finestra = albero.Nodes(5).Nodes(0).Nodes(0)
            Assert.Equal("SER.07 [120x140]", finestra.Text)
            Assert.Equal("120x140", finestra.Cells(1).Text)
        End Using
    End Sub
End Class
