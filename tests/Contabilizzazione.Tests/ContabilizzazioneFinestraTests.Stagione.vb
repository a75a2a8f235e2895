Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports Xunit

Partial Public Class ContabilizzazioneFinestraTests

    ' Closes every message the panel shows while the test runs, counting them.
    Private Class ChiudiMessaggi
        Implements IDisposable
        Private ReadOnly t As New Timer With {.Interval = 200}
        Public Chiusi As Integer
        Public Sub New()
            AddHandler t.Tick, Sub()
                                   For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       d.Close()
                                       Chiusi += 1
                                   Next
                               End Sub
            t.Start()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            t.Dispose()
        End Sub
    End Class

    ' Two fuels with the same name and unit (Spese gestionali): each keeps its own row of the heating table with its own
    ' delivered energy (the second one was added to the first one's key and vanished).
    <Fact>
    Public Sub SpeseGestionali_DueVettoriOmonimiHannoCiascunoLaSuaRiga()
        Dim condo As New Condominio With {.Nome = "Vettori"}
        condo.Contabilizzazione.DatiGenerali.ServizioH = True
        condo.Contabilizzazione.VettoriEnergetici.Add(New VettoreEnergetico With {.Nome = "Metano", .ConsumoH = 100, .Qve_cli = 1000})
        condo.Contabilizzazione.VettoriEnergetici.Add(New VettoreEnergetico With {.Nome = "Metano", .ConsumoH = 50, .Qve_cli = 500})
        Using g As New GridControl
            Call New clGriglia_SpeseGestionali(condo, g, Nothing).CreazioneTabelle()
            Dim righe = Enumerable.Range(1, g.RowCount).Where(Function(r) g(r, 2).Text.StartsWith("Metano")).ToList()
            Assert.Equal(2, righe.Count)
            Assert.Equal({1000.ToString("N2"), 500.ToString("N2")}, righe.Select(Function(r) g(r, 5).Text).ToArray())
        End Using
    End Sub

    ' Season, a unit with a heat meter (Spese > a season > the unit): a cleared reading is refused with a message,
    ' the stored reading stays (it was saved as zero and Registra went on as if all was well).
    <Fact>
    Public Sub StagioneUI_LetturaCancellataNonDiventaZero()
        Dim ui As New Appartamento With {.Nome = "Interno 1", .TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE}
        ui.LetturaContatoreH.L1 = 1200
        ui.LetturaContatoreH.L2 = 1350
        Dim sta As New Stagione With {.Nome = "Stagione 2025-2026"}
        sta.DatiGenerali.ServizioH = True
        Using f As New frmMAIN, pannello As New ctrStagione_UI, chiudi As New ChiudiMessaggi
            Assert.True(f.IO_Nuovo(True))
            pannello.Stagione = sta
            pannello.Appartamento = ui
            pannello.New_Load()
            Dim g = CType(pannello.Controls.Find("gridContatore", True)(0), GridControl)
            g(1, 2).Text = ""
            Assert.False(pannello.Registra())
            Assert.Equal(1, chiudi.Chiusi)
            Assert.Equal(1200, ui.LetturaContatoreH.L1)
            Assert.Equal(1350, ui.LetturaContatoreH.L2)
        End Using
    End Sub

    ' Season's heat generators (Spese > a season > Centrale termica): a reading that is not a number leaves its row's
    ' consumption empty; it showed the consumption computed with the row above's final reading.
    <Fact>
    Public Sub StagioneGeneratori_LetturaNonNumericaNonPrendeLaRigaPrecedente()
        Dim sta As New Stagione With {.Nome = "Stagione 2025-2026"}
        For Each l In {(100.0, 300.0), (10.0, 40.0)}
            Dim gen As New Generatore With {.Nome = "Caldaia", .TipoContabilizzazione = Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_CALORE_CONSOLARETERMICO}
            gen.LetturaCalore.L1 = l.Item1
            gen.LetturaCalore.L2 = l.Item2
            sta.Generatori.Add(gen)
        Next
        Using f As New frmMAIN, pannello As New ctrStagione_Generatori
            Assert.True(f.IO_Nuovo(True))
            pannello.Stagione = sta
            pannello.New_Load()
            Dim g = CType(pannello.Controls.Find("gridGeneratori", True)(0), GridControl)
            Assert.Equal(30.ToString("N2"), g(2, 8).Text)
            g(2, 6).Text = "trenta"
            pannello.Calcola()
            Assert.Equal(200.ToString("N2"), g(1, 8).Text)
            Assert.Equal("", g(2, 8).Text)
        End Using
    End Sub

    ' All the units' readings of a season (Spese > a season > a building), the first building without units: a reading
    ' that is not a number is refused with a message and the panel stays modified; once corrected it is saved.
    <Fact>
    Public Sub StagioneTutteUI_LetturaNonNumericaNonVieneDataPerSalvata()
        Dim condo As New Condominio With {.Nome = "Letture"}
        condo.Contabilizzazione.DatiGenerali.ServizioH = True
        condo.Edifici.Add(New Edificio With {.Nome = "Box"})
        Dim edi As New Edificio With {.Nome = "Scala A"}
        Dim ui As New Appartamento With {.Nome = "Interno 1", .TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.Contabile}
        ui.LetturaContatoreH.L1 = 1200
        ui.LetturaContatoreH.L2 = 1350
        edi.Appartamenti.Add(ui)
        condo.Edifici.Add(edi)
        Dim sta As New Stagione With {.Nome = "Stagione 2025-2026"}
        sta.DatiGenerali.ServizioH = True
        sta.Edifici = condo.Edifici
        Using f As New frmMAIN
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = condo
            condo.Contabilizzazione.Stagioni.Add(sta)
            Using pannello As New ctrStagione_TutteUI, chiudi As New ChiudiMessaggi
                pannello.Stagione = sta
                pannello.Edificio = edi
                pannello.New_Load()
                Dim g = CType(pannello.Controls.Find("gridContatoriAppartamenti", True)(0), GridControl)
                Dim riga = Enumerable.Range(1, g.RowCount).First(Function(r) g(r, 1).Text.Contains("Servizio H"))
                g(riga, 3).Text = "mille"
                pannello.Modificato = True
                Assert.False(pannello.Registra())
                Assert.Equal(1, chiudi.Chiusi)
                Assert.True(pannello.Modificato)
                Assert.Equal(1350, ui.LetturaContatoreH.L2)
                g(riga, 3).Text = 1400.ToString("N2")
                Assert.True(pannello.Registra())
                Assert.False(pannello.Modificato)
                Assert.Equal(1400, ui.LetturaContatoreH.L2)
            End Using
        End Using
    End Sub

    ' Season (Spese > a season), central meters with direct accounting: the W meter's state shows in column 9 as a
    ' drop-down of the states (the grid stopped at column 7, so the state could be neither seen nor changed).
    <Fact>
    Public Sub Stagione_StatoDelContatoreCentralizzatoSiVedeESiSceglie()
        Dim sta As New Stagione With {.Nome = "Stagione 2025-2026", .Contabilizzazione = New RipartizioneSpese_Contabilizzazione}
        sta.Contabilizzazione.TipoContab_ServizioW = RipartizioneSpese_Contabilizzazione.E_TIPO_CONTAB_GENERAZIONE.Diretta
        sta.ContatoreCentralizzatoW.StatoContatore = LetturaContatoreCalore.E_STATO_CONTATORE.NonFunzionante
        Using pannello As New ctrStagione
            pannello.Stagione = sta
            pannello.New_Load()
            Dim g = CType(pannello.Controls.Find("gridContCent", True)(0), GridControl)
            Assert.Equal(9, g.ColCount)
            Assert.False(g.HideCols(9))
            Assert.Equal("Guasto", g(2, 9).Text)
            Assert.Equal(GridCellTypeName.ComboBox, g(2, 9).CellType)
        End Using
    End Sub

End Class
