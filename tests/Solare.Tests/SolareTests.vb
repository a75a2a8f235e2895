Imports TERMOLOG.Solare
Imports Xunit

Public Class SolareTests

    <Fact>
    Public Sub SplashOpens()
        Using f As New frmSplash
            f.Show()
            Application.DoEvents()
            Assert.True(f.Visible)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub StorageVolumeFromUsersAndUse()
        Using f As New frmCalcoloAccumulo
            f.ConsumoMedioPersona = 50
            f.NPersoneACS = 4
            f.TemperaturaAcqua = 45
            f.TemperaturaAcquaSorgente = 15
            f.Show()
            Assert.Equal(114.0F, f.Volume)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UserLoadEnteredGivesMonthlyEnergy()
        TERMOLOG.Strumenti.Formattazione.UMEnergia = "kWh"
        Using f As New frmCaricoUtenza_Phv(New List(Of TERMOLOG.Archivi.Solare.clUtenzaPhv), 1, frmCaricoUtenza_Phv.E_COSA_FARE.Nuovo)
            f.Show()
            f.Controls.Find("cmbDescrizione", True)(0).Text = "Frigorifero"
            f.Controls.Find("txtPotenza", True)(0).Text = "100"
            f.Controls.Find("txtDurata", True)(0).Text = "5"
            f.Controls.Find("txtNggUtilizzo", True)(0).Text = "30"
            CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
            Assert.Equal("Frigorifero", f.UtenzaCorrente.Descrizione)
            Assert.Equal(15.0, f.UtenzaCorrente.Energia, 2)
        End Using
    End Sub

    <Fact>
    Public Sub WizardMonthlyLoadsBecomeDirectLoads()
        Using c As New ctrWizardFotovoltaico_Passo3
            c.carichiMensili_H.AddRange({300, 250, 200, 100, 0, 0, 0, 0, 0, 100, 200, 280})
            For Each l In {c.carichiMensili_W, c.carichiMensili_C, c.carichiMensili_L}
                l.AddRange(Enumerable.Repeat(0.0, 12))
            Next
            c.carichiMensili_L(0) = 40
            c.New_Load()
            Assert.True(c.Registra())
            Assert.Equal(2, c.listaUtenze(1).Count)
            Assert.Equal(300.0, c.listaUtenze(1)(0).Energia)
            Assert.Equal(31, c.listaUtenze(1)(0).NggUtilizzo)
            Assert.Empty(c.listaUtenze(6))
        End Using
    End Sub

    <Fact>
    Public Sub NewProjectOpensTheMainWindow()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        ' a UI timer closes the messages the window shows (no municipality in the archive)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Using f As New frmSolareFotovoltaico("*.slry", "", cartella, cartella)
            f.Show()
            Application.DoEvents()
            Assert.True(f.Visible)
            Assert.NotNull(GetType(frmSolareFotovoltaico).GetProperty("istanzaPhv", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
            Assert.Equal("", f.NomeFile)
            f.Close()
        End Using
        t.Dispose()
    End Sub

    ' The general data's "Impianto" section (an auto-sized expandable panel) is high enough for its title and every
    ' box: the building type under the plant type (it was cut at the title's height: only its top pixels showed).
    <Fact>
    Public Sub SezioneImpiantoMostraIlTipoDiEdificio()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Using f As New frmSolareFotovoltaico("*.slry", "", cartella, cartella)
            f.Show()
            Application.DoEvents()
            Dim dati = f.Controls.Find("CtrDatiProgetto1", True).Single()
            Dim sezione = dati.Controls.Find("ExpandablePanelIntervento", True).Single()
            Dim tipo = dati.Controls.Find("cmbTipoDiEdificio", True).Single()
            Dim basso = sezione.PointToClient(tipo.Parent.PointToScreen(New Drawing.Point(0, tipo.Bottom))).Y
            Assert.True(basso <= sezione.Height, basso & " > " & sezione.Height)
            f.Close()
        End Using
        t.Dispose()
    End Sub

    ' The recent files' commands under the application button (an item panel of buttons with an image and a text) show
    ' their texts (each button was sized to its image alone: only a letter or two showed).
    <Fact>
    Public Sub ComandiDeiFileRecentiMostranoIlTesto()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Using f As New frmSolareFotovoltaico("*.slry", "", cartella, cartella)
            f.Show()
            Application.DoEvents()
            ' the application button, as the user clicks it on the ribbon's strip, opens the file commands
            Dim ribbon = f.Controls.Find("RibbonControl1", True).Single()
            Dim tasti = ribbon.Controls.OfType(Of FlowLayoutPanel)().First().Controls.OfType(Of Button)()
            tasti.First(Function(b) b.Tag Is GetType(frmSolareFotovoltaico).GetField("_ApplicationButton1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)).PerformClick()
            Application.DoEvents()
            ' the commands' strip: buttons for the commands, the group's separator a label (it was a button captioned by its name)
            Dim strisciaComandi = f.Controls.Find("superTabControl1", True).Single().Controls.OfType(Of FlowLayoutPanel)().First()
            Assert.DoesNotContain(strisciaComandi.Controls.OfType(Of Button)(), Function(b) TypeOf b.Tag Is DevComponents.DotNetBar.LabelItem)
            Dim pannello = f.Controls.Find("ItemPanel3", True).Single()
            Dim bottoni = pannello.Controls.OfType(Of Button)().ToList()
            Assert.NotEmpty(bottoni)
            For Each b In bottoni
                Assert.False(String.IsNullOrEmpty(b.Text), String.Join("|", bottoni.Select(Function(x) x.Text)))
                Assert.True(b.Width >= TextRenderer.MeasureText(b.Text, b.Font).Width, b.Text & " " & b.Width)
            Next
            f.Close()
        End Using
        t.Dispose()
    End Sub

    ' A photovoltaic project in a temporary folder: one group of panels on a municipality's monthly irradiation.
    Private Function Progetto(cartella As String) As TERMOLOG.Archivi.Solare.clSolarePhv
        Dim p As New TERMOLOG.Archivi.Solare.clSolarePhv(IO.Path.Combine(cartella, "datipannellofotovoltaico.xml"), "", cartella, False, False)
        Dim c As New TERMOLOG.Archivi.Elementi.Comune With {.LatitudineG = 45}
        For m = 0 To 11
            c.Irradiazione_Diretta_H_2013(m) = 2 + 12 * Math.Sin(Math.PI * m / 11)
            c.Irradiazione_Diffusa_H_2013(m) = 4
            c.Temperatura_MediaMensile_2013(m) = 5 + m
        Next
        p.RecuperoDatiComune(c)
        p.Pannelli = New List(Of TERMOLOG.Archivi.Solare.clSolare.SingoloPannello) From {New TERMOLOG.Archivi.Solare.clSolare.SingoloPannello With {.Area = 20, .Numero = 1, .Azimut = 0, .Inclinazione = 30}}
        p.Ostacoli = New TERMOLOG.Archivi.Solare.clOstacoli
        p.boolCalcoloAutomaticoEfficienza = True
        p.dblEffPannello = 0.15
        p.Descrizione = "Tetto sud"
        Return p
    End Function

    <Fact>
    Public Sub CalculationGivesMonthlyProduction()
        Dim p = Progetto(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName)
        p.Calcola()
        Dim annua = p.EnergiaCaptataConvertitaAnnuale
        Assert.True(annua > 0)
        Assert.Equal(Enumerable.Range(1, 12).Sum(Function(m) p.EnergiaCaptataConvertita(m)), annua, 0)
        ' twice the panels of the group, twice the energy
        p.Pannelli(0).Numero = 2
        p.Calcola()
        Assert.Equal(2 * annua, p.EnergiaCaptataConvertitaAnnuale, 0)
    End Sub

    <Fact>
    Public Sub ProjectSavedAndReadBack()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim p = Progetto(cartella)
        p.Salva()
        Dim letto As New TERMOLOG.Archivi.Solare.clSolarePhv(IO.Path.Combine(cartella, "datipannellofotovoltaico.xml"), "", cartella, False, False)
        Assert.True(letto.Carica())
        Assert.Equal("Tetto sud", letto.Descrizione)
        Assert.Equal(20.0, letto.AreaTotaleCaptazione, 3)
    End Sub

    <Fact>
    Public Sub ReportHoldsTheChosenSections()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim p = Progetto(cartella)
        p.Calcola()
        p.chkStampa_CopDatiGen = True
        p.chkStampa_Calcoli = True
        p.Stampa(False, False)
        Dim testo = IO.File.ReadAllText(p.NomeFileFinale)
        Assert.StartsWith(IO.Path.Combine(cartella, "Relazione_SolareFotovoltaico"), p.NomeFileFinale)
        Assert.Contains("Tetto sud", testo)
        Assert.Contains("CALCOLI", testo)
        Assert.DoesNotContain("RIASSUNTO", testo)
    End Sub

    <Fact>
    Public Sub ThermalReportHoldsTheChosenSections()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim s As New TERMOLOG.Archivi.Solare.clSolare(IO.Path.Combine(cartella, "solare.slrx"), "", cartella, False, True)
        s.Pannelli = New List(Of TERMOLOG.Archivi.Solare.clSolare.SingoloPannello) From {New TERMOLOG.Archivi.Solare.clSolare.SingoloPannello With {.Area = 2, .Numero = 3, .Azimut = 0, .Inclinazione = 45}}
        s.p_chkStampa_Impianto = True
        s.Stampa(False, False)
        Dim testo = IO.File.ReadAllText(IO.Directory.GetFiles(cartella, "Relazione_SolareTermico.*").Single())
        Assert.Contains("Collettori: 3 x", testo)
        Assert.DoesNotContain("CALCOLI", testo)
    End Sub

    ' opened from a main-program project (.relx): the project's data and building come with the photovoltaic project chosen
    <Fact>
    Public Sub OpenedFromMainProgramProject()
        Dim progetto = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "relx_" & Guid.NewGuid().ToString("N"))).FullName
        Dim p As New TERMOLOG.Archivi.clProgetto(progetto, True) With {.Descrizione = "Villetta Rossi"}
        p.Salva()
        Dim e As New TERMOLOG.Archivi.Edificio.Edificio(True)
        e.UnitàImmobiliari(0).Nome = "Appartamento"
        Using w As New Xml.XmlTextWriter(IO.Path.Combine(progetto, "ignew.xml"), Text.Encoding.UTF8)
            w.WriteStartElement("Progetto") : w.WriteStartElement("Edificio") : e.WriteXml(w) : w.WriteEndElement() : w.WriteEndElement()
        End Using
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim relx = IO.Path.Combine(cartella, "Villetta.RelX")
        Assert.True(TERMOLOG.Strumenti.Zip.Comprimi(progetto, "*.*", relx, False))
        IO.File.WriteAllText(IO.Path.Combine(cartella, "Tetto.SlrY"), "")
        Using f As New frmApriDaRelxCerx With {.nomeFile = relx}
            f.Show()
            CType(f.AcceptButton, Button).PerformClick()
            f.Close()
            Assert.Equal(IO.Path.Combine(cartella, "Tetto.SlrY"), f.nomeFilePonte)
            Assert.Equal("Villetta Rossi", f.pProgetto.Descrizione)
            Assert.Equal("Appartamento", f.pEdificio.UnitàImmobiliari(0).Nome)
        End Using
    End Sub

    ' The thermal window on a new project (behind its demo notice), its municipality in the archive with its monthly climate
    ' (the municipality editor's save): three 2 m2 collectors, hot water only, the monthly need typed in and chosen as
    ' the need ("Fabbisogno imposto" of cmbACS), then the calculation the ribbon's button runs.
    Private Shared Function CalcoloTermicoConFabbisognoInserito(fabbisogno As Double, Optional ByRef cartella As String = Nothing) As TERMOLOG.Archivi.Solare.clSolare
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim milano As New TERMOLOG.Archivi.Elementi.Comune With {.Nome = "Milano", .Nazione = "Italia", .Provincia = "MI", .LatitudineG = 45, .LatitudineM = 28,
            .LongitudineG = 9, .LongitudineM = 11, .DataInizio = New Date(2010, 10, 15), .DataFine = New Date(2010, 4, 15)}
        For m = 0 To 11
            milano.Temperatura_MediaMensile_2013(m) = {1.7, 4.2, 9.2, 14, 17.9, 22.5, 25.1, 24.1, 20.4, 14, 7.9, 3.1}(m)
            milano.Irradiazione_Diretta_H_2013(m) = {2, 4, 7, 10, 13, 15, 16, 13, 9, 5, 2, 2}(m)
            milano.Irradiazione_Diffusa_H_2013(m) = {2, 3, 5, 7, 8, 9, 8, 7, 5, 4, 2, 2}(m)
        Next
        Assert.True(milano.WriteOnDBSqlCE(db))
        cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "solare_" & Guid.NewGuid().ToString("N"))).FullName
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Dim campo = Function(f As Object, nome As String) f.GetType().GetProperty(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        Try
            Using f As New frmSolareTermico_11328_11300("*.slrx", TERMOLOG.Strumenti.Programma.Nome_db(), cartella, cartella)
                f.Show()
                Application.DoEvents()
                Dim griglia = campo(f, "gridPannelli")
                griglia.Item(1, 1).CellValue = 3
                griglia.Item(1, 2).CellValue = 2
                Dim acs = CType(campo(f, "CtrDatiAnnualiACS1"), ctrDatiAnnuali)
                acs.Valori = Enumerable.Repeat(fabbisogno, 12).ToArray()
                acs.New_Load()
                CType(campo(f, "cmbACS"), ComboBox).SelectedIndex = 0
                f.Calcola()
                Return CType(campo(f, "pIstanzaSolare"), TERMOLOG.Archivi.Solare.clSolare)
            End Using
        Finally
            t.Dispose()
        End Try
    End Function

    ' The need typed in is the one the calculation uses (cmbACS had no item to choose it by).
    <Fact>
    Public Sub FabbisognoACSInseritoEntraNelCalcolo()
        Dim s = CalcoloTermicoConFabbisognoInserito(1800)
        Assert.True(s.FabbisognoImposto)
        Assert.Equal(1800.0, s.Q_gn_w_out(1), 1)
        Assert.Equal(1800.0, s.Q_gn_w_out(7), 1)
    End Sub

    ' With that need the collectors cover part of it every month, more in July than in January (the system type,
    ' cmbTipoDiSistema, had no item, and with none the F-chart coefficients are all 0).
    <Fact>
    Public Sub FrazioneSolareDelFabbisognoInserito()
        Dim s = CalcoloTermicoConFabbisognoInserito(1800)
        For m = 1 To 12
            Assert.True(s.FrazioneSolare_W(m) > 0, "month " & m)
        Next
        Assert.True(s.FrazioneSolare_W(7) > s.FrazioneSolare_W(1))
        Assert.True(s.FrazioneSolare_W_TOTALE > 0)
    End Sub

    ' The report's calculation and summary print the thermal calculation's monthly solar energy and fraction, as its
    ' results page shows them (they printed the photovoltaic arrays, all 0).
    <Fact>
    Public Sub RelazioneTermicaRiportaEnergiaEFrazioneSolare()
        Dim cartella As String = Nothing
        Dim s = CalcoloTermicoConFabbisognoInserito(1800, cartella)
        s.p_chkStampa_Calcoli = True
        s.p_chkStampa_Riassunto = True
        s.Stampa(False, False)
        Dim testo = IO.File.ReadAllText(IO.Directory.GetFiles(cartella, "Relazione_SolareTermico.*").Single())
        Assert.Contains(vbTab & MonthName(7) & vbTab & Format(s.Q_sol_out_W(7), "0.00"), testo)
        Assert.Contains(vbTab & MonthName(7) & vbTab & Format(s.FrazioneSolare_W(7) * 100, "0.00"), testo)
        Assert.Contains(Format(s.FrazioneSolare_W_TOTALE * 100, "#,##0.00"), testo)
    End Sub

    ' A new project's choices (its own: monthly solar fractions, preheating only, forced circulation, insulation present)
    ' are shown by the window's combos and read back into the calculation (the five combos had no item: every index
    ' was -1, so the configuration reached it as -1 and the insulation as absent).
    <Fact>
    Public Sub SceltePredefiniteEntranoNelCalcolo()
        Dim s = CalcoloTermicoConFabbisognoInserito(1800)
        Assert.False(s.boolFrazioneAnnua_ACS)
        Assert.False(s.boolFrazioneAnnua_RISC)
        Assert.Equal(0, CInt(s.Acc_cmbConfigurazioneImpianto))
        Assert.False(s.Aus_RadioNaturale)
        Assert.True(s.Aus_RadioPresente)
    End Sub
End Class
