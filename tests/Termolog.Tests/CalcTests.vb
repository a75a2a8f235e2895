Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

Public Class CalcTests

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "calc_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Private Shared Function Zona(p As clProgetto, d As String, ui As String, sup As Double, cl As clProgetto.E_CLASSIFICAZIONE) As Edificio.clZonaRiscaldata_11300
        Return New Edificio.clZonaRiscaldata_11300(p, d) With {.GUID_UI = ui, .SupUtile = sup, .Classificazione = cl}
    End Function

    ''' <summary>The lift need (UNI/TS 11300-6) shared out by area among the unit's non-residential zones.</summary>
    <Fact> Sub Trasporto_ascensore_ripartito_per_superficie_sulle_zone_non_residenziali()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim ui = edi.UnitàImmobiliari(0).GUID
        Dim ufficio = Zona(p, d, ui, 100, clProgetto.E_CLASSIFICAZIONE.E_2)
        Dim negozio = Zona(p, d, ui, 300, clProgetto.E_CLASSIFICAZIONE.E_5)
        Dim casa = Zona(p, d, ui, 200, clProgetto.E_CLASSIFICAZIONE.E_1_1)
        Dim asc As New Ascensore With {.GUID_UI = ui}
        edi.Trasporto_Ascensori.Add(asc)

        Dim t As New clTrasporto_2016(edi, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto)
        t.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(p, d)
        t.ZoneRiscaldate.AddRange({ufficio, negozio, casa})
        t.CalcolaTutto()

        Dim anno = asc.Fabb.Sum()
        Assert.True(anno > 0)
        ' the unit's whole area (residential zone included) divides the share: 100/600, 300/600
        Assert.Equal(0.167, ufficio.outTRA.frazioneZona, 3)
        Assert.Equal(0.167 * anno * 31 / 365, ufficio.outTRA.QTrasp(0), 2)
        Assert.Equal(0.5 * anno, negozio.outTRA.QTrasp_Stagionale, 2)
        Assert.Equal(0.0, casa.outTRA.QTrasp_Stagionale)
    End Sub

    ''' <summary>A lift listed for two units ("A|B") gives each of them its whole yearly need.</summary>
    <Fact> Sub Trasporto_elemento_di_piu_unita_conta_intero_per_ciascuna()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim secondo As New Edificio.UnitàImmobiliare With {.GUID = Guid.NewGuid().ToString()}
        edi.UnitàImmobiliari.Add(secondo)
        Dim a = Zona(p, d, edi.UnitàImmobiliari(0).GUID, 50, clProgetto.E_CLASSIFICAZIONE.E_2)
        Dim b = Zona(p, d, secondo.GUID, 80, clProgetto.E_CLASSIFICAZIONE.E_2)
        Dim asc As New Ascensore With {.GUID_UI = a.GUID_UI & "|" & b.GUID_UI & "|"}
        edi.Trasporto_Ascensori.Add(asc)

        Dim t As New clTrasporto_2016(edi, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto)
        t.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(p, d)
        t.ZoneRiscaldate.AddRange({a, b})
        t.CalcolaTutto()

        Assert.Equal(asc.Fabb.Sum(), a.outTRA.QTrasp_Stagionale, 2)
        Assert.Equal(asc.Fabb.Sum(), b.outTRA.QTrasp_Stagionale, 2)
    End Sub

    ''' <summary>The 11300 calculation sets up a solar thermal plant serving heating and hot water for both services, with its storage; heating alone without storage gets none.</summary>
    <Fact> Sub Solare_termico_di_riscaldamento_e_acs_serve_entrambi_con_il_suo_accumulo()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        edi.Accumuli.Add(New cl_Accumulo With {.GUID = "A1", .VolumeAccumulo = 300})
        Dim calc As New cl11300(edi, p, d, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

        Dim entrambi As New TERMOLOG.Archivi.Solare.clSolare("", "", d, False, True)
        calc.Setta_istanzaSolareTermico_2013(entrambi, New cl_SolareTermico With {.boolServoH = True, .boolServoW = True, .GUID_ACCUMULO = "A1"})
        Assert.Equal(TERMOLOG.Archivi.Solare.clSolare.E_SERVIZIO.HW, entrambi.cmbACS_Riscaldamento)
        Assert.Equal(0, entrambi.cmbTipoDiSistema)
        Assert.Equal(300.0, CDbl(entrambi.Acc_Vnom))

        Dim soloH As New TERMOLOG.Archivi.Solare.clSolare("", "", d, False, True)
        calc.Setta_istanzaSolareTermico_2013(soloH, New cl_SolareTermico With {.boolServoH = True, .boolServoW = False})
        Assert.Equal(TERMOLOG.Archivi.Solare.clSolare.E_SERVIZIO.H, soloH.cmbACS_Riscaldamento)
        Assert.Equal(1, soloH.cmbTipoDiSistema)
    End Sub

    ''' <summary>The lighting calculation (UNI/TS 11300-2) gives each room of a lit zone the zone's installed power by its share of the area.</summary>
    <Fact> Sub Illuminazione_potenza_della_zona_ripartita_sui_locali_per_superficie()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim z = Zona(p, d, edi.UnitàImmobiliari(0).GUID, 40, clProgetto.E_CLASSIFICAZIONE.E_2)
        z.boolIlluminazionePresente_DiZona = True
        z.Illuminazione = New cl_INPUT_Illuminazione With {.PotenzaTotaleIlluminazioneArtificiale = 800}
        Dim grande As New Edificio.clLocale_11300(p, d) With {.SUtile = 30}
        Dim piccolo As New Edificio.clLocale_11300(p, d) With {.SUtile = 10}
        z.collLocali.Add(grande)
        z.collLocali.Add(piccolo)

        Dim ill As New clIlluminazione_Locali(edi, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        ill.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(p, d)
        ill.ZoneRiscaldate.Add(z)
        ill.CaricaDati_e_Calcola()

        Dim totale = z.PotenzaTotaleIlluminazioneArtificiale
        Assert.Equal(800.0, CDbl(totale))
        Assert.Equal(totale * 0.75, grande.inpILL.PotenzaTotaleIlluminazioneArtificiale, 2)
        Assert.Equal(totale * 0.25, piccolo.inpILL.PotenzaTotaleIlluminazioneArtificiale, 2)
    End Sub

    ''' <summary>The movable shading's factor (UNI/TS 11300-1): beam and diffuse shaded values weighted by the month's direct share; the "no shading" entry takes the stored ratio.</summary>
    <Fact> Sub Schermatura_mobile_pesata_sulla_quota_diretta_del_mese()
        Dim p As New clProgetto(Cartella(), True)
        p.Comune_Irradiazione_Diretta_H_CALCOLO(0) = 60
        p.Comune_Irradiazione_Diffusa_H_CALCOLO(0) = 40
        Dim f As New TERMOLOG.Archivi.Elementi.Finestra With {.cmbTipoSchermaturaSolare = 0, .ggl_sh_d = 0.3, .ggl_sh_b = 0.2, .ggl_sh_su_ggl = 0.7}
        Assert.Equal(0.4, Termolog.clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(0, 0.6, p, f), 4)
        f.cmbTipoSchermaturaSolare = TERMOLOG.Archivi.Elementi.Finestra.E_SCHERMATURA_SOLARE_TIPO.senzaSchermatura
        Assert.Equal(0.7, Termolog.clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(0, 0.6, p, f), 4)
    End Sub

End Class
