Imports System.IO
Imports System.Reflection
Imports System.Text
Imports TERMOLOG.Archivi
Imports Xunit

' The UNI/TS 11300 envelope (clInvolucro_2017 and its CONSIP and hourly variants).
Public Class Involucro2017Tests

    Private Shared Function Cartella() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "i88a_" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    Private Shared Function Privato(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Function

    Private Shared Function Involucro(p As clProgetto, d As String) As Termolog.clInvolucro_2017
        Return New Termolog.clInvolucro_2017(New Edificio.Edificio(True), p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO)
    End Function

    ''' <summary>Hot water of a unit with two residential zones, showers with heat recovery in the second only: the first zone's
    ''' need takes the unit's recovery coefficient (efficiency 0.5, two showers with recovery: 0.5 · 0.85 · 0.4 · 2 / (0.4 · 2)).</summary>
    <Fact> Sub Recupero_docce_dell_unita_dalle_zone_che_lo_hanno()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        ClGlobal.prog = p
        Dim ui = Guid.NewGuid().ToString()
        With p.IstanzaProprieta
            .gb_numZone = 2
            ReDim .gb_Zone(2)
            .gb_Zone(1) = New clProprietaProgetto.TIPO_ZONE With {.id = 1, .Nome = "Giorno", .GUIDUI_ZR = ui, .GUIDZona = "z1", .Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1, .SUtile = 60}
            .gb_Zone(2) = New clProprietaProgetto.TIPO_ZONE With {.id = 2, .Nome = "Notte", .GUIDUI_ZR = ui, .GUIDZona = "z2", .Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1, .SUtile = 40}
        End With
        Dim giorno As New Edificio.clZonaRiscaldata_11300(p, d) With {.Id = 1, .GUID = "z1", .GUID_UI = ui, .Descrizione = "Giorno", .Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1, .SupUtile = 60}
        Dim notte As New Edificio.clZonaRiscaldata_11300(p, d) With {.Id = 2, .GUID = "z2", .GUID_UI = ui, .Descrizione = "Notte", .Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1, .SupUtile = 40,
            .RecuperoCaloreDocce = True, .EffScambiatore = 0.5, .NrDocceRcupero = 2}
        Dim inv = Involucro(p, d)
        inv.ZoneRiscaldate_INV = New Edificio.clCollezione_ZoneRiscaldate(p, d) From {giorno, notte}
        Dim relazione = inv.INVOLUCRO_QhW(giorno)
        Assert.Contains("Coefficiente di recupero del calore di UI: " & CStr(0.5 * 0.85 * 0.4 * 2 / (0.4 * (2 + 0) + 0)) & Environment.NewLine, relazione)
    End Sub

    ''' <summary>An unheated space with no heat transfer at all (no wall toward it or toward outside, no volume) has no Btr,x
    ''' (0/0): the heated zones' Hu stays a number, their share of it being nothing.</summary>
    <Fact> Sub Spazio_non_riscaldato_senza_scambi_non_rende_Hu_indefinito()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True) With {.boolAnalitico_ZoneConfinanti = True}
        ClGlobal.prog = p
        Dim cantina As New Edificio.clZonaConfinante(p, d) With {.Id = 7, .Descrizione = "Cantina"}
        Dim zona As New Edificio.clZonaRiscaldata_11300(p, d) With {.Descrizione = "Alloggio", .TempIntRiscaldamento = 20}
        zona.coll_OUT_INV_PerOgni_ZNR_SerraSolare.Add(New Edificio.clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare(cantina.Id, cantina.Descrizione))
        Dim inv = Involucro(p, d)
        inv.ZoneRiscaldate_INV = New Edificio.clCollezione_ZoneRiscaldate(p, d) From {zona}
        inv.ZoneNON_e_SerreSolari_INV = New Edificio.clCollezione_ZoneConfinanti(p, d) From {cantina}
        Privato(inv, "INVOLUCRO_Calcolo_H_Btrx_ZoneNonRiscaldate_SerreSolari")
        Assert.Equal(0.0, zona.outINV.Hu_Risc_2013)
        Assert.Equal(0.0, zona.outINV.Hu_Raff_2013)
    End Sub

    ''' <summary>The July summer solar area Asol,est of a window toward outside: Fsol,est 1.2 · Fshob 1 · (1 - Ff 0.25) · 2 m² ·
    ''' g 0.6 · Fw 1 = 1.08 m².</summary>
    <Fact> Sub Asol_est_di_luglio_di_una_finestra_verso_esterno()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        ClGlobal.prog = p
        Dim finestra As New TERMOLOG.Archivi.Elementi.Finestra With {.DisperdeVerso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO), .boolNessunaSchermaturaMobile = True}
        finestra.primoCoeffTrasmSolare.g_gl_n = 0.6
        Dim disp As New Edificio.clDispersione_11300 With {.Verso = "Esterno", .AreaNetta = 2, .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA}
        disp.OutINV.Fsol_est = 1.2
        disp.OutINV.Fshob(6) = 1
        disp.OutINV.Fw(6) = 1
        disp.OutINV.Ff_2013 = 0.25
        Involucro(p, d).INVOLUCRO_ApportiSolari_Calcola_Asol_est_LUGLIO(finestra, disp)
        Assert.Equal(1.08, disp.OutINV.Asol_est_LUGLIO, 4)
    End Sub

    ''' <summary>The older CONSIP intermittence (fh = weekly hours / 168) lowers the month's need: 84 h a week, tau 30 h and
    ''' gammaH 0.5 give a*H = 1 - 3 · (15 / 30) · 0.5 · (1 - 0.5) = 0.625 of QH,nd.</summary>
    <Fact> Sub Consip_intermittenza_riduce_il_fabbisogno_del_mese()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        ClGlobal.prog = p
        Dim zona As New Edificio.clZonaRiscaldata_11300(p, d) With {.Descrizione = "Scuola", .hSettConsip = 84}
        zona.outINV.tau_Risc(0) = 30
        zona.outINV.risultatiH.gammaH_EFF(0) = 0.5
        zona.outINV.risultatiH.QH_nd(0) = 1000
        Dim consip As New Termolog.clInvolucro_Consip(New Edificio.Edificio(True), p, d, "")
        Privato(consip, "INVOLUCRO_Intermittenza_ZR", zona, New StringBuilder)
        Assert.Equal(0.625, zona.outINV_CONSIP.a_star_H(0), 6)
        Assert.Equal(625.0, zona.outINV_CONSIP.QHmens(0), 3)
    End Sub

    ''' <summary>The hourly envelope run for one time step gives each month its hour (1/24 of a day) of heating and cooling, as
    ''' CalcolaTutto sets it: the step's durations are one hour, 0.0036 Ms.</summary>
    <Fact> Sub Orario_a_passo_singolo_durata_di_un_ora()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        ClGlobal.prog = p
        For m = 0 To 11
            p.ggMeseRiscaldamento(m) = If(m = 0, 1 / 24, 0)
            p.ggMeseRaffrescamento(m) = p.ggMeseRiscaldamento(m)
        Next
        Dim orario As New Termolog.clInvolucro_Orario(New Edificio.Edificio(True), p, d, Nothing) With {.singoloStep = True}
        Privato(orario, "INVOLUCRO_Durate_Riscaldamento_Raffrescamento")
        Assert.Equal(0.0036, orario.Durata_RISCALDAMENTO(0), 9)
        Assert.Equal(0.0036, orario.Durata_RAFFRESCAMENTO(0), 9)
        Assert.Equal(0.0, orario.Durata_RISCALDAMENTO(1))
    End Sub

End Class
