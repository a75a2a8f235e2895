Imports System.IO
Imports System.Reflection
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

    Private Shared Function ScaleMobiliCalcolate(ParamArray scale As ScalaMobile()) As Double()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim ui = edi.UnitàImmobiliari(0).GUID
        For Each s In scale
            s.GUID_UI = ui
            edi.Trasporto_ScaleMobili.Add(s)
        Next
        Dim t As New clTrasporto_2016(edi, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto)
        t.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(p, d)
        t.ZoneRiscaldate.Add(Zona(p, d, ui, 500, clProgetto.E_CLASSIFICAZIONE.E_5))
        t.CalcolaTutto()
        Return scale.Select(Function(s) s.Fabb.Sum()).ToArray()
    End Function

    ''' <summary>Escalators and moving walkways (UNI/TS 11300-6, 3000 runs a year): a flat walkway, without slope, is rated
    ''' by its length, and an escalator by its rise, so one going up needs the runs' lift over 5 m at 30° more than one
    ''' going down: 3000·75·9,81·5·(1 + 0,05/tan 30°)/0,75 J a day.</summary>
    <Fact> Sub Trasporto_marciapiede_piano_per_lunghezza_scala_mobile_per_alzata()
        Dim r = ScaleMobiliCalcolate(New ScalaMobile With {.Tipologia = ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_ORIZZONTALE, .h = 0, .alfa = 0, .l = 40},
                                     New ScalaMobile With {.Tipologia = ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE, .h = 5},
                                     New ScalaMobile With {.Tipologia = ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE, .h = 5, .TipoFunzionamento = ScalaMobile.E_TIPO_FUNZIONAMENTO_SCALAMOBILE.IN_DISCESA})
        Assert.False(Double.IsNaN(r(0)) OrElse Double.IsInfinity(r(0)), r(0).ToString())
        Dim salita = 3000 * 75 * 9.81 * 5 * (1 + 0.05 / Math.Tan(Math.PI / 6)) / 0.75 / 3600000
        Assert.Equal(365 * 3.6 * salita, r(1) - r(2), 1.0)
    End Sub

    ''' <summary>An escalator's installed power comes from the class of its rise: 5 m lies between 4,5 and 6 m, so 5 kW.
    ''' Going down (no lifting term up to 10000 runs) its daily need is 0,2·5 + (2/2 + 10)·5 = 56 kWh.</summary>
    <Fact> Sub Trasporto_scala_mobile_potenza_dalla_classe_della_sua_alzata()
        Dim r = ScaleMobiliCalcolate(New ScalaMobile With {.Tipologia = ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE, .h = 5, .TipoFunzionamento = ScalaMobile.E_TIPO_FUNZIONAMENTO_SCALAMOBILE.IN_DISCESA})
        Assert.Equal(365 * 3.6 * 56, r(0), 1.0)
    End Sub

    ''' <summary>The transport results grid's load row: a flat walkway 36 m long is rated by its length
    ''' (3000·75·9,81·36·0,05/0,75/3,6E+06 = 1,47 a day), an escalator going up by its 5 m rise at 30°
    ''' (3000·75·9,81·5·(1 + 0,05/tan 30°)/0,75/3,6E+06 = 4,44).</summary>
    <Fact> Sub Trasporto_griglia_marciapiede_piano_per_lunghezza_scala_in_salita_per_alzata()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True) With {.EdificioNonDotatoDiImpianto_ILL_2013 = True, .EdificioNonDotatoDiImpianto_TRA_2013 = False}
        Dim edi As New Edificio.Edificio(True)
        edi.Trasporto_ScaleMobili.Add(New ScalaMobile With {.Tipologia = ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_ORIZZONTALE, .h = 0, .alfa = 0, .l = 36})
        edi.Trasporto_ScaleMobili.Add(New ScalaMobile With {.Tipologia = ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE, .h = 5})
        Using g As New Syncfusion.Windows.Forms.Grid.GridControl
            Dim griglia As New Termolog.clGriglia_Illuminazione(edi, p, d, g)
            griglia.Setta_Um(Termolog.clGriglia_Base.E_UM.MJ)
            griglia.CreazioneTabelle()
            Dim carico = Enumerable.Range(1, g.RowCount).Where(Function(r) g(r, 2).Text = "Fabbisogno operativo con carico nominale").Select(Function(r) g(r, 5).Text)
            Assert.Equal({1.4715.ToString("#,##0.00"), 4.4416.ToString("#,##0.00")}, carico)
        End Using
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

    ' The UNI/TS 11300 plant calculation, started as the program starts it (mdRisultati11300.CalcolaImpianto_Legge90, a
    ' Friend module: called by its name) on the envelope of one heated zone (20 °C) with one wall toward outside (U 0.5,
    ' 20 m²), heated in February only (5 °C outside); sistemi adds the zone's radiator systems. Returns the zone.
    Private Shared Function ImpiantoUnaZonaUnaParete(sistemi As Action(Of Edificio.clZonaRiscaldata_11300)) As Edificio.clZonaRiscaldata_11300
        Dim d = Cartella()
        Dim p As New clProgetto
        p.ggMeseRiscaldamento(1) = 28
        For m = 0 To 11
            p.Comune_Temperatura_MediaMensile_CALCOLO(m) = 5
        Next
        ClGlobal.prog = p
        ClGlobal.folderTemp = d
        ClGlobal.edificio = New Edificio.Edificio(True)
        Dim zona As New Edificio.clZonaRiscaldata_11300(p, d) With {.Descrizione = "Alloggio", .TempIntRiscaldamento = 20, .GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID}
        sistemi(zona)
        Dim locale As New Edificio.clLocale_11300(p, d) With {.Descrizione = "Soggiorno"}
        locale.collDispersioni.Add(New Edificio.clDispersione_11300 With {.Verso = "Esterno", .U = 0.5, .AreaNetta = 20, .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA})
        zona.collLocali.Add(locale)
        Dim nuovo = Function() New Termolog.clInvolucro_2017(ClGlobal.edificio, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO)
        Dim dati = nuovo()
        dati.ZoneRiscaldate_INV = New Edificio.clCollezione_ZoneRiscaldate(p, d) From {zona}
        dati.ZoneNON_e_SerreSolari_INV = New Edificio.clCollezione_ZoneConfinanti(p, d)
        dati.EdificiConfinanti_INV = New Edificio.clCollezione_ZoneConfinanti(p, d)
        Dim involucro = nuovo()
        involucro.DIAGNOSI_AccensioneImpianto = True
        involucro.DIAGNOSI_ggImpianto(1) = 28
        involucro.CaricaDati_e_Calcola(dati)
        Dim modulo = GetType(Termolog.cl11300).Assembly.GetType("Termolog.mdRisultati11300")
        Dim impianto = CType(modulo.GetMethod("CalcolaImpianto_Legge90").Invoke(Nothing, {ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, involucro, Nothing, Nothing}), Termolog.cl11300)
        Return impianto.ZoneRiscaldate.Single()
    End Function

    Private Shared Sub Radiatori(zona As Edificio.clZonaRiscaldata_11300, guid As String, potenza As Double, priorita As Integer)
        ClGlobal.edificio.SistemiImpiantistici_H.Add(New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico) With {.GUID = guid, .Nome = guid})
        zona.InizializzaRamificazioni_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, guid, priorita > 1)
        zona.Ramificazioni_H(priorita - 1).Fi_des = potenza
        zona.Ramificazioni_H(priorita - 1).NPriorita_SI_utilizzato = priorita
    End Sub

    ''' <summary>The zone's net ideal heating need Q'H is the envelope's need of the heated month, all of it to its one radiator system and branch, whose losses the system's input then adds.</summary>
    <Fact> Sub Impianto_una_zona_una_parete_fabbisogno_ideale_netto()
        Dim z = ImpiantoUnaZonaUnaParete(Sub(zona) Radiatori(zona, "SI1", 0, 1))
        ' U·A 10 W/K × (20 - 5) K × 28 days (2.4192 Ms) = 362.88 MJ
        Assert.Equal(362.88, z.outINV.risultatiH.QH_nd(1), 2)
        Assert.Equal(362.88, z.outFABB_IDEALE_H.Qprimo(1), 2)
        Assert.Equal(0.0F, z.outFABB_IDEALE_H.Qprimo(0))
        Assert.Equal(362.88, z.coll_OUT_PerOgni_SI_H_2013.Single().Qprimo(1), 2)
        Assert.Equal(362.88, z.Get_Ramificazioni_H_Attive().Single().outDISCarichi_2013.Qprimo(1), 2)
        Assert.True(ClGlobal.edificio.SistemiImpiantistici_H.Find("SI1").out_Qd_in(1) > 362.88)
    End Sub

    ''' <summary>Two radiator systems by priority: the first takes the zone's mean load up to its power, the second what is left.</summary>
    <Fact> Sub Impianto_due_sistemi_per_priorita()
        Dim z = ImpiantoUnaZonaUnaParete(Sub(zona)
                                             zona.boolSI_H_ConPriorita = True
                                             Radiatori(zona, "SI1", 100, 1)
                                             Radiatori(zona, "SI2", 1000, 2)
                                         End Sub)
        ' mean load 362.88 MJ / 2.4192 Ms = 150 W: 100 W (2/3) to the first, the rest to the second
        Assert.Equal(241.92, z.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C("SI1").Qprimo(1), 2)
        Assert.Equal(120.96, z.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C("SI2").Qprimo(1), 2)
    End Sub

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Calcolo() As Termolog.cl11300_2017
        Dim d = Cartella()
        Return New Termolog.cl11300_2017(String.Empty, New Edificio.Edificio(True), New clProgetto(d, True), d, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
    End Function

    ''' <summary>Emission efficiency of radiators at the lowest load class, with a non-insulated wall (-0.04) and flow at
    ''' 85 °C (-0.02): the wall and flow corrections go to the radiators on an insulated external wall (0.98 under 4 m,
    ''' 0.96 on a ground floor above), none to those on an internal wall (0.96).</summary>
    <Fact> Sub Emissione_radiatori_su_parete_esterna_isolata_con_le_sue_correzioni()
        Dim calc = Calcolo()
        Dim eta = Function(r As cl_Ramificazione_H)
                      r.check2 = True
                      r.Teta_f_des = 85
                      GetType(Termolog.cl11300_2017).GetMethod("Epix5_H_function_EtaE_Ramificazione", Tutti).Invoke(calc, {r})
                      Return r.outEMI.Eta_e
                  End Function
        Assert.Equal(0.92, eta(New cl_Ramificazione_H("SI1") With {.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata}), 6)
        Assert.Equal(0.96, eta(New cl_Ramificazione_H("SI1") With {.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna}), 6)
        Assert.Equal(0.9, eta(New cl_Ramificazione_H("SI1") With {.LocaliHMinore4m = False, .enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013}), 6)
    End Sub

    ''' <summary>In an HW plant without priority a hot-water-only generator's auxiliary energy Qaux_GU is taken off heating.</summary>
    <Fact> Sub Produzione_senza_priorita_generatore_solo_acs_nessun_ausiliario_sul_riscaldamento()
        Dim calc = Calcolo()
        Dim ct As New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) With {
            .generatori_DB = New clCollezioneGeneratore_DB From {New clGeneratore_DB With {.ID = 1, .GUID_XML = "G1"}},
            .generatori_XML = New clCollezioneGeneratoreBase_XML From {New clGeneratoreBase_XML With {.GUID_XML = "G1", .Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W}},
            .generatori_CALCOLO = New clCollezioneGeneratoreCalcolo_2013 From {New clGeneratore_Calcolo_2013(1)}}
        ct.generatori_CALCOLO(0).outH.Qgn_out(0) = 100
        ct.generatori_CALCOLO(0).outH.Qaux_GU(0) = 10
        calc.CentraliTermiche = New cl_CollezioneCentraleTermica From {ct}
        GetType(Termolog.cl11300_2017).GetMethod("Epix5_CentraliTermiche_HW_ProduzioneSenzaPriorita_W_Fattori_Separazione_H_W", Tutti).Invoke(calc, Nothing)
        Assert.Equal(100.0, ct.generatori_CALCOLO(0).outW.Qgn_out(0))
        Assert.Equal(0.0, ct.generatori_CALCOLO(0).outH.Qaux_GU(0))
    End Sub

    ''' <summary>The detailed hot-water distribution counts a zone's pipe once when the next zone with hot water has no active branch.</summary>
    <Fact> Sub Distribuzione_acs_zona_senza_ramificazione_non_ripete_i_tubi_della_precedente()
        Dim calc = Calcolo()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim si As New cl_SistemaImpiantistico_W With {.GUID = "W1"}
        si.Distribuzione.boolTabellareIdronico = False
        Dim conRamo As New Edificio.clZonaRiscaldata_11300(p, d) With {.Id = 1, .Teta_w_avg_w = 40}
        conRamo.Ramificazioni_W = New cl_Collezione_Ramificazioni_W From {New cl_Ramificazione_W("W1")}
        Dim senzaRamo As New Edificio.clZonaRiscaldata_11300(p, d) With {.Id = 2, .Teta_w_avg_w = 40}
        Dim tubo As New clTubazione With {.GUID_appartenenza = "1", .GUID_Ramificazione_2013 = conRamo.Ramificazioni_W(0).GUID, .Lunghezza = 10, .Diametro_est = 20,
                                          .Disposizione_2013 = clTubazione.E_Disposizione_2013.Corrente_esterno}
        calc.Edificio.Tubazioni_ACQUA_Utenza_Secondario_W = New clCollezioneTubazioni From {tubo}
        calc.SistemiImpiantistici_W = New cl_Collezione_SistemaImpiantistico_W From {si}
        calc.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(p, d) From {conRamo, senzaRamo}
        calc.ZoneConACS = calc.ZoneRiscaldate
        GetType(Termolog.cl11300).GetMethod("CreaDizionari", Tutti).Invoke(calc, Nothing)
        GetType(Termolog.cl11300_2017).GetMethod("Epix5_W_Distribuzione_Perdite_e_Recuperi", Tutti).Invoke(calc, Nothing)
        Assert.True(tubo.OUT.Ql_d(0) > 0)
        Assert.Equal(tubo.OUT.Ql_d(0), si.outDIS.Ql_W_d_utenza(0), 6)
    End Sub

End Class
