Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

' Generators saved and read back with their switches off, the simplified auxiliaries of a
' biomass boiler, a district-heating substation outdoors, the ground under a heat pump and a plant looked up
' by one system in one state.
Public Class GeneratoriSalvataggioTests

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i106e_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ' Simplified method, a 24 kW water boiler with fan: the auxiliaries follow the power in kW, 45 · 24^0.48 W.
    <Fact> Sub Biomassa_ausiliari_semplificati_dalla_potenza_in_kW()
        Dim b As New clGeneratore_Biomassa(Cartella(), "CT")
        b.cmbTipoGeneratore = 2
        b.Fi_gn_Pn_Semp = 24
        b.Calcola(True)
        Assert.Equal(45 * 24 ^ 0.48, CDbl(b.Waux_Pn_Semp), 3)
        Assert.Equal(15 * 24 ^ 0.48, CDbl(b.Waux_Pint_Semp), 3)
    End Sub

    ' A biomass boiler unlocked, with no brand, the first location, a fan burner and intermittent circulation
    ' comes back so after a save.
    <Fact> Sub Biomassa_scelte_spente_salvate_e_ricaricate()
        Dim d = Cartella()
        Dim b As New clGeneratore_Biomassa(d, "CT")
        b.Locked = False
        b.Marca = ""
        b.cmbUbicazioneGeneratore = 0
        b.RadioBruciatoreAtmosferico = False
        b.RadioCircolazionePermanente = False
        b.SalvaXML("G1")
        Dim letto As New clGeneratore_Biomassa(d, "CT")
        letto.CaricaDaXML("G1", "CT")
        Assert.False(letto.Locked)
        Assert.Equal("", letto.Marca)
        Assert.Equal(0, letto.cmbUbicazioneGeneratore)
        Assert.False(letto.RadioBruciatoreAtmosferico)
        Assert.False(letto.RadioCircolazionePermanente)
    End Sub

    ' A gas boiler whose B3 efficiencies the user unlocked keeps them unlocked once saved and reloaded.
    <Fact> Sub Gas_rendimenti_B3_sbloccati_salvati_e_ricaricati()
        Dim d = Cartella()
        Dim g As New clGeneratore_Gas_CombustibileFossile(d, "CT")
        g.B3_Eta_Locked = False
        g.RadioAGas_PompaCalore = False
        g.SalvaXML("G2")
        Dim letto As New clGeneratore_Gas_CombustibileFossile(d, "CT")
        letto.CaricaDaXML("G2", "CT")
        Assert.False(letto.B3_Eta_Locked)
        Assert.False(letto.RadioAGas_PompaCalore)
    End Sub

    ' A heat pump saved without a fuel reads electricity when it compresses, methane when it absorbs.
    <Fact> Sub Pompa_di_calore_senza_combustibile_prende_quello_del_tipo()
        Dim d = Cartella()
        Dim comp As New clPompaDiCalore(d, "CT", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE)
        comp.Combustibile = ""
        comp.SalvaXML("P1")
        Dim ass As New clPompaDiCalore(d, "CT", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO)
        ass.Combustibile = ""
        ass.SalvaXML("P2")
        Dim c As New clPompaDiCalore(d, "CT", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE)
        c.CaricaDaXML("P1", "CT")
        Dim a As New clPompaDiCalore(d, "CT", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO)
        a.CaricaDaXML("P2", "CT")
        Assert.Equal("Energia elettrica", c.Combustibile)
        Assert.Equal("Metano", a.Combustibile)
    End Sub

    ' An outdoor substation of 100 kW with an unknown loss factor, 70 °C water and 5 °C outside in January:
    ' (2.24 - 0.57 · 2) / 65 · 65 = 1.10 %, so 1100 W, not the fixed percentage.
    <Fact> Sub Teleriscaldamento_esterno_perde_la_percentuale_del_mese()
        Dim t As New clTeleriscaldamento(Cartella(), "CT")
        t.SetPn(100)
        t.chknonConoscoFattorePerdita = True
        t.UbicazioneSottostazione = clTeleriscaldamento.E_UbicazioneSottostazione.Esterno
        t.PLss_env = 5
        t.ThetaMese(0) = 5
        t.mese = C_Bin.E_Mese.Gennaio
        Assert.Equal(1100.0, t.CalcolaFi_I_ss_env(), 3)
    End Sub

    ' The ground at the surface swings around the mean by at most half the year's range of the air.
    <Fact> Sub Terreno_in_superficie_resta_nell_escursione_dell_aria()
        Dim p As New clPompaDiCalore(Cartella(), "CT", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE)
        p.QuotaInterramento = 0
        p.CalcolaTemperaturaTerreno({0, 2, 6, 10, 14, 18, 20, 19, 15, 11, 6, 2})
        For Each t In p.TemperaturaProgettoSorgenteFredda
            Assert.InRange(t, 0.0, 20.0)
        Next
        Assert.True(p.TemperaturaProgettoSorgenteFredda.Max() > 15)
    End Sub

    ' A plant looked up by its heating system alone in the state of fact is not the building's no-plant one.
    <Fact> Sub Centrale_cercata_per_un_solo_sistema_nello_stato_chiesto()
        Dim senza As New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H) With {.GUID = "A", .GUID_SI_H = "SI", .Stato = "SENZAIMPIANTO"}
        Dim fatto As New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H) With {.GUID = "B", .GUID_SI_H = "SI", .Stato = "STATODIFATTO"}
        Dim centrali As New cl_CollezioneCentraleTermica
        centrali.Add(senza)
        centrali.Add(fatto)
        Assert.Equal("B", centrali.Find_By_GUID_SI("SI", "", "STATODIFATTO").GUID)
    End Sub

End Class
