Imports Xunit

Public Class AntincendioTests

    ' A PIN form filled in is stored in the project's temporary folder and read back as it was.
    <Fact>
    Public Sub ModuloPIN7_RegistratoERiletto()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_test")).FullName
        Dim pin As New Antincendio.clPIN7 With {.Attivita = "74", .Attivita_Comune = "Bologna", .Sottoscritto_Cognome = "Rossi"}
        pin.Registra()
        Dim letto As Antincendio.clPIN7 = Antincendio.clPIN7.Carica()
        Assert.Equal("Bologna", letto.Attivita_Comune)
        Assert.Equal("Rossi", letto.Sottoscritto_Cognome)
        Assert.Equal("PIN 7", letto.CodicePIN)
    End Sub

    ' The PIN 1 form panel opens in a window.
    <Fact>
    Public Sub PannelloPIN1_SiApre()
        Using f As New Form, c As New Antincendio.ctrPIN1_A
            f.Controls.Add(c)
            f.Show()
            Assert.True(c.Visible)
            f.Close()
        End Using
    End Sub

End Class

Public Class PraticaAntincendioTests

    ' A new fire-safety case for a heating plant (activity 74) gets its default sections, the plant's
    ' heat input is filled in and the case read again from its report database keeps it.
    <Fact>
    Public Sub NuovaPratica_CompilataERiletta()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_pratica_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()

        Antincendio.clPratica.Nuovo()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        With Antincendio.clPratica.Archivio.Pratica
            .SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
            .WriteOnDB()
        End With
        Dim sezioni = TERMOLOG.Archivi.Antincendio.HelperAntincendio.SezioneDefault(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74)
        sezioni.SettaConnessione(TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionRelazione)
        TERMOLOG.Archivi.Antincendio.HelperAntincendio.AbilitaSezioni(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, Antincendio.clPratica.Archivio.Pratica.CompilazioneSezione, sezioni)
        sezioni.WriteOnDB(Nothing)

        CType(Antincendio.clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataImpianto = 350
        Antincendio.clPratica.Archivio.Pratica.WriteOnDB()

        Dim riletta As New TERMOLOG.Archivi.Antincendio.Pratica With {.ID = Antincendio.clPratica.Archivio.Pratica.ID}
        riletta.SettaConnessione(TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionRelazione)
        riletta.ReadFromDB(True)
        Assert.Equal(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, riletta.Attivita)
        Assert.Equal(350.0F, CType(riletta.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataImpianto.Value)
        Antincendio.clPratica.Archivio.Sezioni.ReadFromDB()
        Assert.NotEmpty(Antincendio.clPratica.Archivio.Sezioni)
    End Sub

    ' A new case for activity 74 opens in the main window's pages: choosing the first section's page shows its panel,
    ' loaded (the pages' control reads the chosen page's panel as soon as the choice changes).
    <Fact>
    Public Sub PaginaSezione_SceltaSiApre()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_pagine_" & Guid.NewGuid().ToString("N"))).FullName
        IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Archivi())
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.CreaPrototipo()
        Antincendio.clPratica.Nuovo()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        Antincendio.clPratica.Archivio.Pratica.WriteOnDB()
        Dim sezioni = TERMOLOG.Archivi.Antincendio.HelperAntincendio.SezioneDefault(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74)
        sezioni.SettaConnessione(TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionRelazione)
        TERMOLOG.Archivi.Antincendio.HelperAntincendio.AbilitaSezioni(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, Antincendio.clPratica.Archivio.Pratica.CompilazioneSezione, sezioni)
        sezioni.WriteOnDB(Nothing)
        Antincendio.clPratica.Archivio.Sezioni.ReadFromDB()

        Using f As New Form, moduli As New Antincendio.ctrModuli With {.Dock = DockStyle.Fill}
            f.Controls.Add(moduli)
            f.Show()
            moduli.New_Load()
            moduli.Tab.SelectedTabIndex = 1
            Assert.NotNull(moduli.SelectedTab.Controllo)
            Assert.True(moduli.SelectedTab.Controllo.Loaded)
            f.Close()
        End Using
    End Sub

    ' The fire load of an 800 m2 compartment (class II, hydrants inside and outside, alarm) holding
    ' 50 t of wood at 17.5 MJ/kg: the results page of the wizard computes qf = 875 MJ/m2 and
    ' qf,d = 1.2 * 1.0 * 0.8 * 0.85 * 875 = 714 MJ/m2, which asks for R60.
    <Fact>
    Public Sub CaricoIncendio_CalcolatoDallaPaginaRisultati()
        Dim carico = CaricoDiProva()
        Using f As New Form, pagina As New Antincendio.ctrCaricoIncendioRisultati With {.CaricoIncendio = carico}
            f.Controls.Add(pagina)
            f.Show()
            pagina.New_Load()
            f.Close()
        End Using
        Assert.Equal(875.0F, carico.qf, 1)
        Assert.Equal(714.0F, carico.qf_d, 1)
        Assert.Equal(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R60, carico.ClasseREI)
    End Sub

    ' The same compartment with 20 m2 of exposed laminated conifer wood (450 kg/m3): the first
    ' calculation chars it for the time of the current qf,d (714 asks for 60 min), so
    ' 20 * 450 * 0.7 * 60 / 1000 = 378 kg are added and qf,d,tot = 0.816 * (700000 + 378 * 14) / 800.
    <Fact>
    Public Sub CaricoIncendio_LegnoEspostoAlPrimoCalcolo()
        Dim carico = CaricoDiProva()
        carico.Legno = True
        carico.TipoLegno = TERMOLOG.Archivi.Antincendio.CaricoIncendio.TIPO_LEGNO.ConifereLaminato
        carico.SuperficieLegno = 20
        carico.DensitàLegno = 450
        carico.Calcola()
        Assert.Equal(378.0F, carico.Peso, 1)
        Assert.Equal(719.4F, carico.qf_d_tot, 1)
    End Sub

    ' The fire-load report is written from its shipped template with the computed values in its fields and table.
    <Fact>
    Public Sub CaricoIncendio_RelazioneScritta()
        Dim carico = CaricoDiProva()
        ModelliInstallati()

        Dim relazione As String = Antincendio.LoggerAntincendio.LoggerAntincendio.CompilaCaricoIncendio(carico)

        Assert.True(IO.File.Exists(relazione))
        Using letta As New TXTextControl.TextControl
            letta.CreateControl()
            letta.Load(relazione, TXTextControl.StreamType.All)
            Assert.Contains("qf,d [MJ/m²]: " & carico.qf_d.ToString("N2"), letta.Text)
            ' the materials table: the wood's row under the header
            Assert.Contains("Legno" & vbTab & "Kg" & vbTab & (50000).ToString("N2") & vbTab & (17.5).ToString("N2"), letta.Text)
        End Using
    End Sub

    ' Every section page of a new case, for activity 74 and for 75, opens on its section and checks it
    ' (a page whose combo answered before it was loaded failed here).
    <Fact>
    Public Sub PagineDelleSezioni_SiApronoSullaPratica()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_sezioni_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Dim errori As New List(Of String)
        For Each att In {TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_75}
            Antincendio.clPratica.Nuovo()
            Antincendio.clPratica.Archivio.Pratica.SettaAttività(att, 2)
            Antincendio.clPratica.Archivio.Pratica.WriteOnDB()
            Dim sezioni = TERMOLOG.Archivi.Antincendio.HelperAntincendio.SezioneDefault(att)
            sezioni.SettaConnessione(TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionRelazione)
            TERMOLOG.Archivi.Antincendio.HelperAntincendio.AbilitaSezioni(att, Antincendio.clPratica.Archivio.Pratica.CompilazioneSezione, sezioni)
            sezioni.WriteOnDB(Nothing)
            Antincendio.clPratica.Archivio.Sezioni.ReadFromDB()
            For Each sezione As TERMOLOG.Archivi.Antincendio.Sezione In sezioni
                Dim pagina = Antincendio.ctrCompilazioneBase.GetCtrCompilazioneSezione(att, sezione.Codice)
                If pagina Is Nothing Then Continue For
                Try
                    Using f As New Form
                        f.Controls.Add(pagina)
                        f.Show()
                        pagina.New_Load(TERMOLOG.Archivi.Antincendio.HelperAntincendio.TipoCompilazioneSezione(att, sezione.Codice))
                        pagina.Controlla()
                        f.Close()
                    End Using
                Catch ex As Exception
                    errori.Add(sezione.Codice & ": " & ex.Message)
                End Try
            Next
        Next
        Assert.Empty(errori)
    End Sub

    ' Every form panel of a new case (the case itself, each PIN, the print list) opens on it, checks
    ' and stores what it shows (empty dates and date pickers set up by the designer failed here).
    <Fact>
    Public Sub PannelliDeiModuli_SiApronoEdRegistrano()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_pin_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        Antincendio.clPratica.Nuovo()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        Antincendio.clPratica.Archivio.Pratica.WriteOnDB()
        Dim errori As New List(Of String)
        For Each tipo In {GetType(Antincendio.ctrPratica), GetType(Antincendio.ctrPIN1), GetType(Antincendio.ctrPIN2), GetType(Antincendio.ctrPIN21), GetType(Antincendio.ctrPIN22), GetType(Antincendio.ctrPIN23), GetType(Antincendio.ctrPIN24), GetType(Antincendio.ctrPIN25), GetType(Antincendio.ctrPIN3), GetType(Antincendio.ctrPIN31), GetType(Antincendio.ctrPIN4), GetType(Antincendio.ctrPIN5), GetType(Antincendio.ctrPIN6), GetType(Antincendio.ctrPIN7), GetType(Antincendio.ctrStampa)}
            Try
                Using f As New Form With {.Size = New Size(1200, 800)}, pannello As RensaTra.Controlli.LogicalUserControl = Activator.CreateInstance(tipo)
                    f.Controls.Add(pannello)
                    f.Show()
                    pannello.New_Load()
                    pannello.Controlla()
                    pannello.Registra()
                    f.Close()
                End Using
            Catch ex As Exception
                errori.Add(tipo.Name & ": " & If(ex.InnerException, ex).Message)
            End Try
        Next
        Assert.Empty(errori)
    End Sub

    ' A PIN form of a new case (the transfer, PIN 7): what is typed on its panel is printed into the shipped PDF form
    ' (the panel's own print, as its print button calls it).
    <Fact>
    Public Sub ModuloPIN7_StampatoConIDatiScritti()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_pin7_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        ModelliInstallati()
        Antincendio.clPratica.Nuovo()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        Antincendio.clPratica.Archivio.Pratica.WriteOnDB()
        Dim pdf As String
        Using f As New Form With {.Size = New Size(1200, 800)}, pannello As New Antincendio.ctrPIN7
            f.Controls.Add(pannello)
            f.Show()
            pannello.New_Load()
            pannello.Controls.Find("Attivita_Comune", True)(0).Text = "Bologna"
            pannello.Controls.Find("Sottoscritto_Cognome", True)(0).Text = "Rossi"
            pannello.Controlla()
            pannello.Registra()
            pdf = pannello.StampaPIN()
            f.Close()
        End Using
        Assert.True(IO.File.Exists(pdf), "no form")
        Using doc = UglyToad.PdfPig.PdfDocument.Open(pdf)
            Assert.Contains("Bologna", doc.GetPage(1).Text)
            Assert.Contains("Rossi", doc.GetPage(1).Text)
        End Using
    End Sub

    ' The PIN 1 panel of a new case: its sheets, which the font scales, lie whole within the sheets' holder (the holder
    ' kept its designed 905 px and cut off their right part).
    <Fact>
    Public Sub PannelloPIN1_FogliInteri()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_fogli_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        Antincendio.clPratica.Nuovo()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        Using f As New Form With {.Size = New Size(1200, 800)}, pannello As New Antincendio.ctrPIN1
            f.Controls.Add(pannello)
            f.Show()
            pannello.New_Load()
            Dim contenitore = pannello.Controls.Find("PanelContenuto", True)(0)
            For Each foglio As Control In contenitore.Controls
                For Each campo As Control In foglio.Controls
                    Assert.True(campo.Right <= contenitore.Width, foglio.Name & "." & campo.Name & " ends at " & campo.Right & " > " & contenitore.Width)
                Next
            Next
            f.Close()
        End Using
    End Sub

    ' Page 1 of a 74 case with its Sì/No boxes unanswered: disabling and enabling its window again (as Mono does to the
    ' main window when a modal dialog closes) leaves the boxes' dependants as they were (the handlers threw on an empty
    ' answer and the program closed).
    <Fact>
    Public Sub Pagina74_RiabilitataSenzaRisposte()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_riabilita_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Nuovo()
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        Dim pagina = Antincendio.ctrCompilazioneBase.GetCtrCompilazioneSezione(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, "0")
        Using f As New Form
            f.Controls.Add(pagina)
            f.Show()
            pagina.New_Load(TERMOLOG.Archivi.Antincendio.HelperAntincendio.TipoCompilazioneSezione(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, "0"))
            Dim righe = pagina.Controls.Find("tbl", True)(0).Controls.Cast(Of Control)().ToList()
            Dim prima = righe.Select(Function(c) c.Enabled).ToList()
            f.Enabled = False
            f.Enabled = True
            Assert.Equal(prima, righe.Select(Function(c) c.Enabled).ToList())
            f.Close()
        End Using
    End Sub

    ' The fire-load wizard: the surface typed on its first page reaches the results page, which computes
    ' qf = 50000 kg * 17.5 MJ/kg * 0.8 / 1800 m2 (the first page was stored only at Finish, after the results).
    <Fact>
    Public Sub CaricoIncendio_PaginaRegistrataLasciandola()
        Dim carico = CaricoDiProva()
        Using f As New Form With {.Size = New Size(1300, 700)}, wizard As New Antincendio.ctrCalcoloCaricoIncendio With {.Analisi = carico, .Dock = DockStyle.Fill}
            f.Controls.Add(wizard)
            f.Show()
            wizard.New_Load()
            CType(wizard.Controls.Find("txtSuperficie", True)(0), Antincendio.CompilaNumero).Value = 1800
            Dim avanti = wizard.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.OfType(Of Button)()).First(Function(b) b.Text = "Next >")
            For i = 1 To 3
                avanti.PerformClick()
            Next
            f.Close()
        End Using
        Assert.Equal(50000 * 17.5F * 0.8F / 1800, carico.qf, 1)
    End Sub

    ' The Stampa page of a 74 case: each form's row holds that form's code, so a ticked row prints its own form (Stampa
    ' prints the form numbered as the row; the members added to the enum shifted the rows: PIN 1's row printed PIN 2).
    <Fact>
    Public Sub PaginaStampa_RigaDiOgniModulo()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_stampa_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Nuovo()
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        Using f As New Form With {.Size = New Size(1200, 800)}, pannello As New Antincendio.ctrSelezionaStampa
            f.Controls.Add(pannello)
            f.Show()
            pannello.New_Load()
            Dim griglia = pannello.Controls.Find("tblDoc", True)(0).Controls.OfType(Of RensaTra.Controlli.LogicalGrid)().Single()
            Assert.Equal(23, griglia.RowCount)
            For r = 2 To 21
                Assert.Equal(LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori.GetEnumDescription(CType(r - 1, TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN)), griglia.Item(r, 2).Text)
            Next
            f.Close()
        End Using
    End Sub

    ' Page 2.3.3.1 of a 74 case offers the three sleeve kinds of its section (a compile-only "Si" was a fourth) and ticking
    ' the steel sleeve opens its thickness and diameter (the page read them from "Si", which nobody could tick).
    <Fact>
    Public Sub Pagina74_2_3_3_1_GuainaDiAcciaio()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_guaina_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Nuovo()
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        Dim pagina = Antincendio.ctrCompilazioneBase.GetCtrCompilazioneSezione(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, "2.3.3.1")
        Using f As New Form
            f.Controls.Add(pagina)
            f.Show()
            pagina.New_Load(TERMOLOG.Archivi.Antincendio.HelperAntincendio.TipoCompilazioneSezione(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, "2.3.3.1"))
            Dim righe = pagina.Controls.Find("tbl", True)(0).Controls
            Dim scelta = righe.OfType(Of Antincendio.CompilaScelta)().Single()
            Assert.Equal(3, scelta.Value.Length)
            scelta.Value = {False, True, False}
            Assert.True(righe.OfType(Of Antincendio.CompilaNumero)().All(Function(n) n.Enabled))
            f.Close()
        End Using
    End Sub

    ' Page 2.3.5 of a 74 case with kitchens: a cooking surface Sc of 0.3 m2, the top of its band, asks for two 25 F
    ' extinguishers, so two of them leave no warning (the surface read as a Single came to 0.30000001 and fell in the
    ' next band, which asks for a 75 F).
    <Fact>
    Public Sub Pagina74_2_3_5_SuperficieAlLimiteDellaFascia()
        Dim pagina = PaginaSezione74("2.3.5", Sub(p) p.Cucine = True)
        Using f As New Form
            f.Controls.Add(pagina.Item1)
            f.Show()
            pagina.Item1.New_Load(pagina.Item2)
            Dim numeri = pagina.Item1.Controls.Find("tbl", True)(0).Controls.OfType(Of Antincendio.CompilaNumero)().ToList()
            numeri.Single(Function(n) n.Testo = "Numero estintori di classe 25F").Value = 2
            Dim superficie = numeri.Single(Function(n) n.Testo = "Superficie di cottura da proteggere (Sc)")
            superficie.Value = 0.3F
            Assert.Equal(String.Empty, superficie.Controls.Find("lblDeroga", True)(0).Text)
            f.Close()
        End Using
    End Sub

    ' Page 3.3.4.1 of a 74 case fed with a gas heavier than air (density above 0.8): the floor-level opening item is
    ' open to answer (it followed the lighter-gas flag).
    <Fact>
    Public Sub Pagina74_3_3_4_1_FiloPavimentoPerGasPesante()
        Dim pagina = PaginaSezione74("3.3.4.1", Sub(p) p.DensitàGas = TERMOLOG.Archivi.Antincendio.CompilazioneSezione74.TIPO_DENSITA_GAS.Sup08)
        Using f As New Form
            f.Controls.Add(pagina.Item1)
            f.Show()
            pagina.Item1.New_Load(pagina.Item2)
            Dim scelte = pagina.Item1.Controls.Find("tbl", True)(0).Controls.OfType(Of Antincendio.CompilaCheckBox)()
            Assert.True(scelte.Single(Function(c) c.Testo = "I 2 / 3 della superficie di aerazione sono realizzati a filo pavimento").Enabled)
            f.Close()
        End Using
    End Sub

    ' Page 7.2.6 of a 74 case with a gas heavier than air: the controlled-openings answer is stored with the section and
    ' shown again when the page is opened anew (it was neither stored nor shown).
    <Fact>
    Public Sub Pagina74_7_2_6_ApertureRegistrate()
        Dim pagina = PaginaSezione74("7.2.6", Sub(p) p.DensitàGas = TERMOLOG.Archivi.Antincendio.CompilazioneSezione74.TIPO_DENSITA_GAS.Sup08)
        Dim aperture = Function(c As Control) c.Controls.Find("tbl", True)(0).Controls.OfType(Of Antincendio.CompilaCheckBox)().Single(Function(x) x.Testo = "Aperture di aerazione comandate")
        Using f As New Form
            f.Controls.Add(pagina.Item1)
            f.Show()
            pagina.Item1.New_Load(pagina.Item2)
            aperture(pagina.Item1).Checked = True
            pagina.Item1.Controlla()
            f.Close()
        End Using
        Dim riaperta = Antincendio.ctrCompilazioneBase.GetCtrCompilazioneSezione(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, "7.2.6")
        Using f As New Form
            f.Controls.Add(riaperta)
            f.Show()
            riaperta.New_Load(pagina.Item2)
            Assert.Equal(True, aperture(riaperta).Checked)
            f.Close()
        End Using
    End Sub

    ' Page 4.3.6 of a 74 case answered "no fire dampers": the waiver of its item 1 opens to be filled in, as on pages
    ' 4.1.2 and 4.2.6 (the answer opened nothing, so the waiver could never be entered).
    <Fact>
    Public Sub Pagina74_4_3_6_SenzaSerrandeApreLaDeroga()
        Dim pagina = PaginaSezione74("4.3.6", Sub(p) p.PortataImpianto = 350)
        Using f As New Form With {.Size = New Size(1200, 800)}
            f.Controls.Add(pagina.Item1)
            f.Show()
            pagina.Item1.New_Load(pagina.Item2)
            Dim righe = pagina.Item1.Controls.Find("tbl", True)(0).Controls
            righe.OfType(Of Antincendio.CompilaCheckBox)().Single().Checked = False
            Assert.True(righe.OfType(Of Antincendio.ctrDeroga)().Single().Visible)
            f.Close()
        End Using
    End Sub

    ' PIN 2.4 of a new case printed before its dates are entered: the project and declaration dates stay blank (they
    ' printed 01/01/0001).
    <Fact>
    Public Sub ModuloPIN2_4_SenzaDateStampatoSenzaData()
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_pin24_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        ModelliInstallati()
        Antincendio.clPratica.Nuovo()
        Dim stampa As New Antincendio.clPIN2_4_Stampa
        stampa.Stampa()
        Assert.True(IO.File.Exists(stampa.nomeFileFinale), "no form")
        Using doc = UglyToad.PdfPig.PdfDocument.Open(stampa.nomeFileFinale)
            Assert.DoesNotContain("0001", String.Concat(doc.GetPages().Select(Function(p) p.Text)))
        End Using
    End Sub

    ' A page of a new 74 case (category 2) with the case's own answers set by imposta, and the section record it edits.
    Private Shared Function PaginaSezione74(codice As String, imposta As Action(Of TERMOLOG.Archivi.Antincendio.CompilazioneSezione74)) As Tuple(Of Antincendio.ctrCompilazioneBase, TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_pagina_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Nuovo()
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, 2)
        imposta(CType(Antincendio.clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74))
        Return Tuple.Create(Antincendio.ctrCompilazioneBase.GetCtrCompilazioneSezione(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, codice),
                            TERMOLOG.Archivi.Antincendio.HelperAntincendio.TipoCompilazioneSezione(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74, codice))
    End Function

    ' The prototype of the case database as the README's start steps put it in the user's archive folder.
    Private Shared Sub PrototipoInstallato()
        Dim prototipo = TERMOLOG.Strumenti.Programma.Nome_dbAntincendio().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(prototipo))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "RelazioneAntx.sdf"), prototipo, True)
    End Sub

    ' The shipped print templates as the README's start steps put them in the user's fire-safety folder.
    Private Shared Sub ModelliInstallati()
        IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Antincendio())
        For Each modello In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Antincendio"))
            IO.File.Copy(modello, IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Antincendio(), IO.Path.GetFileName(modello)), True)
        Next
    End Sub

    Private Shared Function CaricoDiProva() As TERMOLOG.Archivi.Antincendio.CaricoIncendio
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_carico_" & Guid.NewGuid().ToString("N"))).FullName
        PrototipoInstallato()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)

        Dim legno As New TERMOLOG.Archivi.Antincendio.Materiale With {.Nome = "Legno", .UM = TERMOLOG.Archivi.Antincendio.Materiale.UM_MATERIALE.Kg, .PotereCalorifico = 17.5, .Frattile = 1}
        legno.SettaConnessione(TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionRelazione)
        legno.WriteOnDB()

        Dim carico As New TERMOLOG.Archivi.Antincendio.CaricoIncendio With {
            .Superficie = 800,
            .Classe = TERMOLOG.Archivi.Antincendio.CaricoIncendio.CLASSE_RISCHIO_AREE.II,
            .ControlloIncendioIII = TERMOLOG.Archivi.Antincendio.CaricoIncendio.CONTROLLO_INCENDIO_III.InternaEsterna,
            .Allarme = True}
        carico.AnalisiCaricoIncendio.Add(New TERMOLOG.Archivi.Antincendio.CaricoIncendioAnalisi With {
            .Quantità = 50000,
            .Tipo = TERMOLOG.Archivi.Antincendio.CaricoIncendioAnalisi.TIPO_MATERIALE.Legno,
            .Contenitore = TERMOLOG.Archivi.Antincendio.CaricoIncendioAnalisi.TIPO_CONTENITORE.Altro,
            .IDMateriale = legno.ID})
        Return carico
    End Function

End Class
