Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

Public Class DiagTests

    Private Shared Function Campo(Of T)(o As Object, nome As String) As T
        Dim f = o.GetType().GetField("_" & nome, BindingFlags.Instance Or BindingFlags.NonPublic)
        If f IsNot Nothing Then Return CType(f.GetValue(o), T)
        Return CType(o.GetType().GetProperty(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o), T)
    End Function

    Private Shared Function Zona(guidUI As String, sLorda As Double) As clProprietaProgetto.TIPO_ZONE
        Return New clProprietaProgetto.TIPO_ZONE With {.GUIDUI_ZR = guidUI, .SLorda = sLorda}
    End Function

    ' Two units: "Piano terra" with two zones (100 + 50 m²), "Primo piano" with one (70 m²).
    Private Shared Sub EdificioDueUnita()
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        ClGlobal.edificio.UnitàImmobiliari = New clCollezioneUnitàImmobiliari
        ClGlobal.edificio.UnitàImmobiliari.Add(New UnitàImmobiliare("Piano terra") With {.GUID = "u1"})
        ClGlobal.edificio.UnitàImmobiliari.Add(New UnitàImmobiliare("Primo piano") With {.GUID = "u2"})
        ClGlobal.prog = New clProgetto With {.IstanzaProprieta = New clProprietaProgetto With {.gb_numZone = 3}}
        ClGlobal.prog.IstanzaProprieta.gb_Zone = {Nothing, Zona("u1", 100), Zona("u2", 70), Zona("u1", 50)}
    End Sub

    Private Shared Function Compenso(cosa As Termolog.ctrPreformCompensi.PreformCompensi_COSA, diagnosi As Boolean, unita As String) As Object()
        Dim r As Object() = Nothing
        Using c As New Termolog.ctrPreformCompensi
            AddHandler c.avviaCompensi, Sub(sup, costo, sel, salva, nome) r = {sup, costo, sel, nome}
            c.new_load(cosa, diagnosi, unita)
            Campo(Of Button)(c, "Button1").PerformClick()
        End Using
        Return r
    End Function

    <Fact> Sub Compenso_APE_sulla_superficie_lorda_delle_zone_dell_unita()
        EdificioDueUnita()
        Assert.Equal(New Object() {150.0F, 1500.0F, "ape", "Piano terra"}, Compenso(Termolog.ctrPreformCompensi.PreformCompensi_COSA.APE, False, "Piano terra"))
    End Sub

    <Fact> Sub Compenso_della_diagnosi_sull_intero_edificio()
        EdificioDueUnita()
        Dim r = Compenso(Termolog.ctrPreformCompensi.PreformCompensi_COSA.APE, True, "INTERO EDIFICIO")
        Assert.Equal(220.0F, r(0))
        Assert.Equal("Diagnosi", r(2))
    End Sub

    <Fact> Sub Rendimenti_Consip_delle_unita_autonome_mostrati_e_registrati()
        EdificioDueUnita()
        ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False
        ClGlobal.edificio.UnitàImmobiliari(1).Generazione = 0.85F
        Using c As New Termolog.ctrRendimentiConsip
            c.New_Load()
            Dim g = Campo(Of Syncfusion.Windows.Forms.Grid.GridControl)(c, "Grid_Autonomo")
            Assert.Equal(2, g.RowCount)
            Assert.Equal("Primo piano", g(2, 1).Text)
            Assert.Equal(0.85F, CSng(g(2, 3).CellValue))
            g(1, 2).CellValue = 3
            g(1, 3).CellValue = 0.92
            c.Registra()
        End Using
        Assert.Equal(3, CInt(ClGlobal.edificio.UnitàImmobiliari(0).GradoIsolamento))
        Assert.Equal(0.92F, ClGlobal.edificio.UnitàImmobiliari(0).Generazione)
        Assert.Equal(0.85F, ClGlobal.edificio.UnitàImmobiliari(1).Generazione)
    End Sub

    <Fact> Sub Codice_del_prezzario_per_categoria_e_zona_climatica()
        Dim scaldaAcqua = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.scaldaAcqua
        Assert.Equal("CM8", Termolog.ctrDomandeComputo.codificaMitePerCiC(scaldaAcqua, 2))
        Assert.Equal("CM11", Termolog.ctrDomandeComputo.codificaMitePerCiC(scaldaAcqua, 3))
        Assert.Equal("CM3", Termolog.ctrDomandeComputo.codificaMitePerCiC(TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.solareTermico, 5))
    End Sub
    <Fact> Sub Foglio_elettronico_un_tab_per_foglio_con_le_sue_celle()
        Dim nome = IO.Path.Combine(IO.Path.GetTempPath(), "diag_" & Guid.NewGuid.ToString("N") & ".xlsx")
        Using engine As New Syncfusion.XlsIO.ExcelEngine()
            Dim wb = engine.Excel.Workbooks.Create(2)
            wb.Worksheets(0).Name = "Consumi"
            wb.Worksheets(0)(1, 1).Text = "Gas"
            wb.Worksheets(0)(2, 3).Number = 1250
            wb.Worksheets(1).Name = "Costi"
            wb.Worksheets(1)(1, 2).Text = "Totale"
            wb.SaveAs(nome)
        End Using
        Using f As New Termolog.frmFoglioElettronico(True)
            f.ApriFile(nome)
            Dim tab = Campo(Of Syncfusion.Windows.Forms.TabBarSplitterControl)(f, "tabBarSplitterControl")
            Assert.Equal({"Consumi", "Costi"}, tab.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
            Dim g1 = CType(tab.TabPages(0).Controls(0), Syncfusion.Windows.Forms.Grid.GridControl)
            Assert.Equal("Gas", g1(1, 1).Text)
            Assert.Equal("1250", g1(2, 3).Text)
            Assert.True(g1.ReadOnly)
            Assert.Equal("Totale", CType(tab.TabPages(1).Controls(0), Syncfusion.Windows.Forms.Grid.GridControl)(1, 2).Text)
        End Using
    End Sub
    <Fact> Sub Cruscotto_una_riga_per_scenario_colonne_al_loro_posto_anche_senza_classe()
        ClGlobal.prog = New clProgetto
        Dim scenari As New TERMOLOG.Archivi.Certificazione.Scenari("", "")
        scenari.Add(New TERMOLOG.Archivi.Certificazione.Scenario("s1", "") With {.Descrizione = "Cappotto", .Costo = 1000, .CostoDif = 250, .CO2_1 = 200, .CO2_2 = 150, .ClasseGLOBALE2 = "", .Note = "n1"})
        scenari.Add(New TERMOLOG.Archivi.Certificazione.Scenario("s2", "") With {.Descrizione = "Da prezzario", .PrecalcolatoPerVAN = True, .CostoDif = 99})
        Using c As New Termolog.ctrConfronta_DashBoard With {.Scenari = scenari, .SpesaBollette = 1000, .Mostra_15459 = True}
            c.New_Load()
            Dim g = Campo(Of Syncfusion.Windows.Forms.Grid.GridControl)(c, "gridRisultati")
            Dim riga = Function(nome As String) Enumerable.Range(1, 12).Select(Function(k) g(Enumerable.Range(1, g.RowCount).First(Function(r) g(r, 1).Text = nome), k).Text).ToArray()
            ' Cappotto: costo, risparmio, EPgl, classe (none), CO2 -25%, ..., risparmio sul 25% della bolletta, note
            Dim r2 = riga("Cappotto")
            Assert.Equal("", r2(4))
            Assert.Equal((-25.0).ToString("N2"), r2(5))
            Assert.Equal((25.0).ToString("N2"), r2(10))
            Assert.Equal("n1", r2(11))
            ' The precalculated one: blank costs, "-" for the payback, no saving on the bill.
            Dim r3 = riga("Da prezzario")
            Assert.Equal("-", r3(7))
            Assert.Equal((0.0).ToString("N2"), r3(10))
        End Using
    End Sub
    <Fact> Sub VAN_spesa_anno_per_anno_dello_stato_di_fatto_e_dell_intervento()
        ClGlobal.folderTemp = IO.Path.GetTempPath()
        Dim sc As New TERMOLOG.Archivi.Certificazione.Scenario("van", "") With {.Costo1 = 1000, .Costo2 = 600, .Costo = 3000}
        Using c As New Termolog.ctrVAN With {.Scenario = sc}
            c.AnniAmmortamento = 5
            c.Incentivo = 50
            c.PercCombustibile = 0
            c.RisultatiSpesa()
            Dim g = Campo(Of Syncfusion.Windows.Forms.Grid.GridControl)(c, "gridRis")
            ' rows: 2 fuel of the actual state, 5 fuel after, 6 instalments, 7 tax recovery, 8 expense; columns 5.. years 1..
            Assert.Equal((1000.0).ToString("N2"), g(2, 5).Text)
            Assert.Equal((600.0).ToString("N2"), g(6, 5).Text)
            Assert.Equal((0.0).ToString("N2"), g(6, 10).Text)
            Assert.Equal((150.0).ToString("N2"), g(7, 14).Text)
            Assert.Equal((1050.0).ToString("N2"), g(8, 5).Text)
            Assert.Equal((450.0).ToString("N2"), g(8, 10).Text)
        End Using
    End Sub
    <Fact> Sub Inventario_consumi_per_servizio_sulla_superficie_utile()
        ClGlobal.folderTemp = IO.Path.GetTempPath()
        Dim gas As New TERMOLOG.Archivi.DIAGNOSI.clBollette
        gas.Add(New TERMOLOG.Archivi.DIAGNOSI.clBolletta With {.Dal = #1/1/2023#, .Al = #12/31/2023#, .Consumo1 = 1000, .PercRISC = 70, .PercACS = 30})
        ' an excluded bill does not count
        gas.Add(New TERMOLOG.Archivi.DIAGNOSI.clBolletta With {.Dal = #1/1/2024#, .Al = #12/31/2024#, .Consumo1 = 5000, .PercRISC = 100, .Esclusa = True})
        Using c As New Termolog.ctrInventarioEnergetico With {.SupUtile = 100}
            c.DizionarioBollette = New Dictionary(Of String, TERMOLOG.Archivi.DIAGNOSI.clBollette) From {{"Metano", gas}}
            c.DizionarioBollettePerCategoria = New Dictionary(Of clCombustibile.E_CATEGORIA, TERMOLOG.Archivi.DIAGNOSI.clBollette) From {{clCombustibile.E_CATEGORIA.Gas_naturale, gas}}
            c.New_Load()
            Dim indi = Campo(Of Termolog.ctrIndicatoreConsumoEffettivo)(c, "CtrIndicatoreConsumoEffettivo1")
            Assert.True(indi.H)
            Assert.Equal(7.0, indi.Hind, 6)
            Assert.Equal(3.0, indi.Wind, 6)
            Assert.False(indi.C)
        End Using
    End Sub
    <Fact> Sub Questionario_del_computo_sezioni_e_domande_dal_foglio()
        Dim nome = IO.Path.Combine(IO.Path.GetTempPath(), "diag_" & Guid.NewGuid.ToString("N") & ".xlsx")
        Using engine As New Syncfusion.XlsIO.ExcelEngine()
            Dim wb = engine.Excel.Workbooks.Create(2)
            Dim ws = wb.Worksheets(0)
            ws(1, 1).Text = "Sezione"
            ws(2, 1).Text = "S1" : ws(2, 4).Text = "Pareti"
            ws(3, 2).Text = "Q1" : ws(3, 4).Text = "Spessore" : ws(3, 5).Text = "Text/Combo" : ws(3, 10).Text = "Prezzo massimo"
            ws(4, 2).Text = "Q2" : ws(4, 4).Text = "Ponteggio" : ws(4, 5).Text = "check" : ws(4, 10).Text = "1"
            wb.Worksheets(1)(1, 1).Text = "Direttiva"
            wb.SaveAs(nome)
        End Using
        Dim q As New Termolog.clQuestionarioComputo
        q.carica(nome)
        Dim sez = q.sezioni.Single()
        Assert.Equal("Pareti", sez.descrizione)
        Assert.Equal(Termolog.clDomandaComputo.E_tipoDomanda.TESTO Or Termolog.clDomandaComputo.E_tipoDomanda.COMBO, sez.domande(0).tipo)
        Assert.Equal("Prezzo massimo", sez.domande(0).testoTooltip)
        Assert.Equal(Termolog.clDomandaComputo.E_tipoDomanda.CHECK, sez.domande(1).tipo)
        Assert.True(sez.domande(1).isMite)
        Assert.Equal("", sez.domande(1).testoTooltip)
        Assert.Empty(q.direttive)
    End Sub
    <Fact> Sub Opzioni_del_confronto_registrano_la_cartella_delle_strutture()
        Dim prima = TERMOLOG.Strumenti.Programma.Get_PercorsoStruttureConfronta()
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "strutture_confronto")
        Try
            Using f As New Termolog.frmConfronta_Opzioni
                f.Show()
                Application.DoEvents()
                Campo(Of Control)(f, "txtPercorso").Text = cartella
                Campo(Of Button)(f, "OK_Button").PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
            Assert.Equal(cartella, TERMOLOG.Strumenti.Programma.Get_PercorsoStruttureConfronta())
        Finally
            TERMOLOG.Strumenti.Programma.Set_PercorsoStruttureConfronta(prima)
        End Try
    End Sub
    <Fact> Sub Scenario_d_insieme_copia_le_sostituzioni_dei_due_scenari_spuntati()
        ClGlobal.prog = New clProgetto
        ClGlobal.folderTemp = IO.Path.GetTempPath()
        Dim scenari As New TERMOLOG.Archivi.Certificazione.Scenari("", "")
        For Each d In {"Cappotto", "Caldaia", "Collettivo"}
            Dim sc As New TERMOLOG.Archivi.Certificazione.Scenario(d, "") With {.Descrizione = d}
            sc.Sostituzioni.Add(New TERMOLOG.Archivi.Certificazione.Sostituzione With {.Descrizione = d})
            scenari.Add(sc)
        Next
        scenari(2).TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO
        Using f As New Termolog.frmConfronta_ScenarioProgettista With {.Scenari = scenari}
            f.Show()
            Application.DoEvents()
            Dim lista = Campo(Of ListView)(f, "ListView1")
            ' a collective scenario is not offered
            Assert.Equal({"Cappotto", "Caldaia"}, lista.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            For Each i As ListViewItem In lista.Items
                i.Checked = True
            Next
            Campo(Of Button)(f, "OK_Button").PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal(TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA, f.ScenarioInsieme.TipoDiIntervento)
            Assert.Equal({"Cappotto", "Caldaia"}, f.ScenarioInsieme.Sostituzioni.Select(Function(x) x.GUID_Madre).ToArray())
            Assert.Equal(scenari(0).Sostituzioni(0).GUID, f.ScenarioInsieme.Sostituzioni(0).GUID)
        End Using
    End Sub
    <Fact> Sub Scelta_dell_intervento_il_bottone_dice_gruppo_REN_e_tipo_di_sostituzione()
        ClGlobal.prog = New clProgetto
        Using c As New Termolog.ctrConfronta_Selezione
            Dim scelto As Object() = Nothing
            AddHandler c.ScenarioSelezionato, Sub(ren, sost) scelto = {ren, sost}
            Dim R = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN3
            Dim G = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
            c(R, G).PerformClick()
            Assert.Equal(New Object() {R, G}, scelto)
            Assert.Equal("Sostituzione dei generatori di calore", c(R, G).Text)
            Assert.Same(Campo(Of Control)(c, "btnSostUtaC"), c(TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN4, TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA))
        End Using
    End Sub
    <Fact> Sub Mappa_degli_interventi_pannelli_solari_termici_o_fotovoltaici()
        ClGlobal.prog = New clProgetto
        Using c As New Termolog.ctrConfronta_SelezioneSB
            Dim scelti As New List(Of Object)
            AddHandler c.ScenarioSelezionato, Sub(ren, sost, mappa) scelti.Add(New Object() {ren, CInt(sost)})
            For Each b In {"btnCollettoriSolari", "btnPannelliFotovoltaici", "btnPellicole"}
                Campo(Of DevComponents.DotNetBar.BaseItem)(c, b).RaiseClick()
            Next
            ' the photovoltaic one is the thermal-solar measure negated, as in the other chooser
            Dim R6 = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN6
            Assert.Equal(New Object() {New Object() {R6, 2}, New Object() {R6, -2}, New Object() {TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN2, 9}}, scelti.ToArray())
        End Using
    End Sub
    <Fact> Sub Scenario_d_insieme_gia_presente_con_le_stesse_sostituzioni_non_si_duplica()
        ClGlobal.prog = New clProgetto With {.SuperBonus = True, .SoloCERTIFICAZIONE = True}
        ClGlobal.folderTemp = IO.Path.GetTempPath()
        Dim scenari As New TERMOLOG.Archivi.Certificazione.Scenari("", "")
        Dim vecchio As New TERMOLOG.Archivi.Certificazione.Scenario("v", "") With {.TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA}
        For Each d In {"a", "b"}
            Dim sc As New TERMOLOG.Archivi.Certificazione.Scenario(d, "") With {.Descrizione = d}
            sc.Sostituzioni.Add(New TERMOLOG.Archivi.Certificazione.Sostituzione)
            vecchio.Sostituzioni.Add(CType(sc.Sostituzioni(0).Clone, TERMOLOG.Archivi.Certificazione.Sostituzione))
            scenari.Add(sc)
        Next
        scenari.Add(vecchio)
        Using f As New Termolog.frmConfronta_ScenarioProgettista With {.Scenari = scenari}
            f.Show()
            Application.DoEvents()
            For Each i As ListViewItem In Campo(Of ListView)(f, "ListView1").Items
                i.Checked = True
            Next
            Campo(Of Button)(f, "OK_Button").PerformClick()
            Assert.True(f.Duplicato)
            Assert.Same(vecchio, f.ScenarioInsieme)
            Assert.Equal(2, vecchio.Sostituzioni.Count)
        End Using
    End Sub
    <Fact> Sub Wizard_del_confronto_chiuso_rimette_i_limiti_del_progetto()
        ClGlobal.prog = New clProgetto With {.Limiti = "limiti del progetto"}
        ClGlobal.folderTemp = IO.Path.GetTempPath()
        Using f As New Termolog.frmWizard_Confronta
            f.Show()
            Application.DoEvents()
            ' the wizard stores the limits chosen on its first page in the project before listing the structures
            ClGlobal.prog.Limiti = "limiti scelti nel wizard"
            f.Close()
        End Using
        Assert.Equal("limiti del progetto", ClGlobal.prog.Limiti)
    End Sub
    <Fact> Sub Sopralluoghi_dell_unita_elencati()
        ClGlobal.prog = New clProgetto
        Dim u As New UnitàImmobiliare("Piano terra")
        u.Dati_Aggiuntivi.Sopralluoghi.Add(New clSopralluogo With {.Nome = "Caldaia", .Note = "ok", .Data = New Date(2024, 3, 1)})
        Using c As New Termolog.ctrSopralluoghi With {.Unità = u}
            c.New_Load()
            Dim l = Campo(Of ListView)(c, "ListViewEx1")
            Assert.Equal(1, l.Items.Count)
            Assert.Equal("Caldaia", l.Items(0).SubItems(2).Text)
            Assert.Equal(0, l.Items(0).Tag)
        End Using
    End Sub

End Class
