' Builds the heating ("H") parts of a building's plant model from the wizard's generator choices.
' CreaRamIdronicaH fills a caller-supplied hydronic branch with its regulation and emitter type,
' plus one emission terminal whose design power is estimated from the zone volume or area.
' CreaCircuitoDirettoH and CreaCircuitoAeraulicoH each add a new heating system to
' ClGlobal.edificio and then give every zone in ZoneRiscaldata a branch pointing at that system's
' GUID. The aeraulic path also sizes an air-handling unit from the summed room air flows. Room
' ventilation data is written to folderTemp through SalvaXML after each room is changed.
Imports LOGICAL.ControlliBase
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Partial Public Class frmWizardImpianti_WizardCircuiti
    Inherits RensaTra.LogicalForm

#Region "frmWizardImpianti_WizardCircuiti3 - Aux"

    ''' <summary>  ''' 
    ''' Crea Termino Emissione e calcola portata  
    ''' </summary>
    ''' <param name="ZR"></param>
    ''' <param name="Ram_H"></param>
    ''' <param name="termostatiche"></param>
    ''' <param name="numero"></param>
    ''' <param name="tf"></param>
    ''' <param name="tr"></param>
    ''' <remarks></remarks>
    Private Sub CreaRamIdronicaH(ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300,
                                termostatiche As Boolean,
                               numero As Integer,
                               tf As Single,
                               tr As Single,
                               Ram_H As cl_Ramificazione_H,
                               attivo As Boolean,
                               TipoRam_IDRO As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE)
        ' With On Error Resume Next, any statement that raises an error is skipped and the next
        ' one runs, so a failed property set leaves the branch partly filled rather than stopping
        ' the wizard.
        On Error Resume Next
        'questo if, insieme alla successiva IIf(..., fa mostrare termostatiche oppure no anche dove non c'è la valvola termostatica stessa - come ad esempio nei fancoil e termoconvettori
        'Esempio se mettiamo i fancoil alla colonna del termostatico in WizardImpianti e poi andiamo in modifica con il TAB "Dettaglio-Via" a vedere il/i fancoil troviamo la TV azzurra ma senza il testo stesso
        If termostatiche And Not TipoRam_IDRO = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore Then
            ' Only a radiator can keep the thermostatic flag, so every other terminal type gets
            ' the all-or-nothing regulation chosen below.
            termostatiche = False
        End If

        With Ram_H
            ' The default name is derived from how many heating branches the zone currently holds.
            .Nome = cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_H.Count, clDati.E_SINGOLO_SERVIZIO.H)

            .boolAttiva_2013 = attivo
            .cmbTipoRegolazione = IIf(termostatiche, cl_Ramificazione_H.E_REGOLAZIONE_Hternario_senzaInverter.Regolazione_con_Termostatizzazione, cl_Ramificazione_H.E_REGOLAZIONE_Hternario_senzaInverter.Regolazione_tutto_o_nulla)
            .cmbCaratteristiche = cl_Ramificazione_H.E_CARATTERISTICHE_INERZIALI_Hbinario.Potenze_medio_basse_non_in_pavimento_manufatti_a_parete
            ' Low inertia and zeroed fan/air-flow indices are the defaults; the Select below
            ' overrides them for floor panels (high inertia) and fan coils (fan index 1).
            .RadioBassaInerzia = True
            .indexCmbVentilatore = 0
            .indexPortataAria = 0

            Select Case TipoRam_IDRO
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore
                    .enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                    .enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_interna_2013
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello
                    .enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                    .enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                    .RadioBassaInerzia = False
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil
                    .enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                    .enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                    .indexCmbVentilatore = 1
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore
                    .enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                    .enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
            End Select

            ' The design temperature difference is computed from flow and return temperatures and
            ' the zone's internal heating set point.
            .DeltaTeta_des = cl_Ramificazione_H.Calcola_DetaTetaDes(tf, tr, ZR.TempIntRiscaldamento)

            Dim TE As New cl_Ramificazione_TerminaleEmissione
            TE.Nome = cl_Ramificazione_TerminaleEmissione.CreaNome_Default(.coll_TerminaliEmissione.Count)
            TE.T_mandata = tf
            TE.T_ritorno = tr
            TE.boolSenzaRegolazione = True
            ' Mean fluid temperature minus a fixed 20 ambient: with tf=70 and tr=50 this gives
            ' (70+50)/2-20 = 40.
            TE.Differenza_T_media_fluido_ambiente = (TE.T_mandata + TE.T_ritorno) / 2 - 20

            Dim portatapc As Double
            Select Case TipoRam_IDRO
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore
                    TE.Esponente_curva = 1.3
                    TE.boolRicavaB = True
                    TE.Potenza_termica_nominale = 65
                    ' B is back-solved so that B·ΔT^n equals the nominal 65; with ΔT=40 and n=1.3,
                    ' Fi_primo_des on the next line comes out as 65 again.
                    TE.B = TE.Potenza_termica_nominale / (TE.Differenza_T_media_fluido_ambiente ^ TE.Esponente_curva)
                    TE.Fi_primo_des = TE.B * (TE.Differenza_T_media_fluido_ambiente ^ TE.Esponente_curva)
                    ' The required power is taken as 40 per unit of net volume and split into
                    ' 65-unit elements: a volume of 150 gives 6000, 6000/65 = 92.3, and CInt
                    ' rounds this to 92, so Fi_des = 65·92 = 5980.
                    portatapc = 40 * ZR.VolumeNetto
                    TE.CoeffMolt = CInt(portatapc / 65)
                    TE.Fi_des = TE.Fi_primo_des * TE.CoeffMolt
                    TE.Calcola(ClGlobal.E_SERVIZIO.H, 20)  'andrà a controllare anche il coefficiente B

                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello
                    TE.Esponente_curva = 1.1
                    TE.Potenza_termica_nominale = 80
                    ' For floor panels the multiplier is the zone's useful floor area instead of
                    ' an element count, and B is left for Calcola to derive.
                    TE.CoeffMolt = ZR.SupUtile
                    TE.Fi_des = TE.Fi_primo_des * TE.CoeffMolt
                    TE.Calcola(ClGlobal.E_SERVIZIO.H, 20)  'andrà a controllare anche il coefficiente B

                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil, clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore
                    TE.Esponente_curva = 1
                    TE.boolRicavaB = True
                    TE.Potenza_termica_nominale = 65
                    ' With exponent 1, B is simply 65/ΔT; a ΔT of 40 gives 1.625 and Fi_primo_des
                    ' is again 65.
                    TE.B = TE.Potenza_termica_nominale / (TE.Differenza_T_media_fluido_ambiente ^ TE.Esponente_curva)
                    TE.Fi_primo_des = TE.B * (TE.Differenza_T_media_fluido_ambiente ^ TE.Esponente_curva)
                    portatapc = 40 * ZR.VolumeNetto
                    TE.CoeffMolt = CInt(portatapc / 65)
                    TE.Fi_des = TE.Fi_primo_des * TE.CoeffMolt
                    TE.Calcola(ClGlobal.E_SERVIZIO.H, 20)  'andrà a controllare anche il coefficiente B
                    ' Fan power scales with the count passed in: numero = 3 gives Wvn = 36.
                    .Wvn = 12 * numero

                ' A direct terminal sets no curve data, so the branch takes whatever Fi_des the
                ' new terminal holds by default.
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.diretto

            End Select
            ' The branch's design power is copied from the terminal before the zero check below,
            ' so the fallback of 50 changes only the terminal's multiplier, not the branch value.
            .Fi_des = TE.Fi_des
            .coll_TerminaliEmissione.Add(TE)
            If TE.CoeffMolt = 0 Then TE.CoeffMolt = 50

        End With
    End Sub

    ''' <summary>
    ''' Crea Circuito Diretto a partire dal Generatore. 
    ''' Ritorna TRUE se ho creato il sistema impiantistico H
    ''' </summary>
    ''' <param name="gen"></param>
    ''' <param name="tipo"></param>
    ''' <param name="meccanica"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreaCircuitoDirettoH(gen As clWizardImpianti_Generatore,
                                          ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare,
                                          tipo As cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4,
                                          meccanica As Boolean,
                                          Optional vrv As Boolean = False) As Boolean
        ' Errors are skipped line by line, and the only return statement gives True, so the result
        ' does not report partial failures.
        On Error Resume Next
        Dim Attivo As Boolean = False
        Dim GUID_SI As String = ""

        ' A single direct system is created for the whole call; each zone branch below refers to
        ' it only through GUID_SI.
        Dim SiStH As New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
        SiStH.Codice = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H)
        SiStH.Nome = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaNome_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
        SiStH.RipartizioneAutomaticaCENED = gen.ripartito

        ' The GUID is kept before the local reference is cleared; the system object itself stays
        ' in SistemiImpiantistici_H.
        GUID_SI = SiStH.GUID
        ClGlobal.edificio.SistemiImpiantistici_H.Add(SiStH)
        SiStH = Nothing
        ' Every zone gets a branch, but a zone counts as active only if the generator has a
        ' connection to it.
        For Each czr As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            Attivo = gen.Connessioni.TryGetConnessione(czr.GUID, Nothing)
            ' When a specific dwelling unit is given, zones belonging to any other unit are forced
            ' inactive even if connected.
            If ui IsNot Nothing Then If czr.GUID_UI <> ui.GUID Then Attivo = False

            czr.Ramificazioni_H.Add(New cl_Ramificazione_H(GUID_SI))
            ' The new branch is read back as the last item, which relies on Add appending at the
            ' end.
            Dim Ram_H As cl_Ramificazione_H = czr.Ramificazioni_H(czr.Ramificazioni_H.Count - 1)

            With Ram_H
                .Nome = cl_Ramificazione.CreaNome_Default(czr.Ramificazioni_H.Count, clDati.E_SINGOLO_SERVIZIO.H)
                .boolAttiva_2013 = Attivo

                .enum_Descrizione_Minore4 = tipo
                .enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile

                ' Marks the design power as known, so the value just below, the generator power
                ' times 1000 (24 becomes 24000), is used as entered.
                .conoscoDato_Fi_des = True
                'dati emissione
                .Fi_des = gen.Potenza * 1000


                ' Warm-air convector generators get a fixed fan power of 50 and regulation type
                ' index 5 on every branch.
                If gen.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.Termoconvettore Then
                    .Wvn = 50
                    .cmbTipoRegolazione = 5
                End If

                ' Room ventilation is touched only for active zones; inactive zones keep their
                ' rooms' existing ventilation data.
                If Attivo Then
                    'cerco tutti i locali e se c'è un ventilatore meccanico metto funz. meccanica ma attenzione se vrv non metto funzionamento = ND perchè ho poca variazione di portata 
                    For Each Loc As TERMOLOG.Archivi.Edificio.clLocale_11300 In czr.collLocali
                        ' Looks up the room's ventilation entry for the heating service, then sets
                        ' its mechanical flag to match meccanica, turning it on or off.
                        Dim ventServizio = Loc.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                        ventServizio.boolVentilazioneMeccanica = meccanica

                        'se ho ventilazione meccanica calcolo portata e metto i dati di lavoro a 0
                        If meccanica Then
                            ' Mechanical ventilation is set up as controlled ventilation with
                            ' double supply/extract fans and 0.85 heat-recovery efficiency.
                            ventServizio.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
                            ventServizio.PortataDiretta.PortataMeccanica.cmbTipologiaDiffusore = 0
                            ventServizio.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                            ventServizio.PortataDiretta.PortataMeccanica.Eta_hru_eff = 0.85

                            ' Supply and extract flows are both set to the single value from
                            ' vCons, so the room is balanced.
                            Dim portata As Double = vCons(czr, Loc, ventServizio, False, False, prog.IsLombardia)
                            ventServizio.PortataDiretta.PortataMeccanica.qve_sup = portata
                            ventServizio.PortataDiretta.PortataMeccanica.qve_ext = portata
                            'vrv
                            If vrv Then ventServizio.Waux = 0.3 * Loc.VolumeNetto
                            'tengo i valori di default
                            Loc.collVentilazione_Servizi.SalvaXML(folderTemp, Loc.Id, "")
                        End If
                        'vrv imposto i dati anche per il raffredddamento
                        If vrv Then
                            ' With VRV the cooling-service entry is configured the same way, and
                            ' it always gets auxiliary power 0.3·net volume (a 100 volume gives
                            ' 30) when meccanica is set.
                            ventServizio = Loc.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                            ventServizio.boolVentilazioneMeccanica = meccanica
                            If meccanica Then
                                ventServizio.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
                                ventServizio.PortataDiretta.PortataMeccanica.cmbTipologiaDiffusore = 0
                                ventServizio.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                                ventServizio.PortataDiretta.PortataMeccanica.Eta_hru_eff = 0.85

                                Dim portata As Double = vCons(czr, Loc, ventServizio, False, False, prog.IsLombardia)
                                ventServizio.PortataDiretta.PortataMeccanica.qve_sup = portata
                                ventServizio.PortataDiretta.PortataMeccanica.qve_ext = portata
                                'VRV
                                ventServizio.Waux = 0.3 * Loc.VolumeNetto
                                'tengo i valori di default
                                Loc.collVentilazione_Servizi.SalvaXML(folderTemp, Loc.Id, "")
                            End If
                        End If

                    Next


                End If
            End With
        Next
        Return True
    End Function

    ''' <summary>
    ''' Crea Circuito Aereaulico a partire dal Generatore.
    ''' Crea termini di distribuzione e termini di emissione e portate aria
    ''' Ritorna True se ho creato la UTA ed il sistema Impiantistico H, False altrimenti
    ''' </summary>
    ''' <remarks></remarks>
    Private Function CreaCircuitoAeraulicoH(gen As clWizardImpianti_Generatore, misto As Boolean, tipodistribuzione As Integer, ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare) As Boolean
        ' The database name from folderTemp is passed to SistemaPortata, which sizes each room's
        ' air flow.
        On Error Resume Next
        ' Returns True at its only return statement; errors along the way are skipped by On Error
        ' Resume Next.
        Dim Sistema As String = Programma.Nome_dbRelazioneCorrente(folderTemp)
        Dim GUID_SI As String = ""

        Dim SiStH As New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        SiStH.Codice = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H)
        SiStH.Nome = TERMOLOG.Archivi.cl_SistemaImpiantistico.CreaNome_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        SiStH.RipartizioneAutomaticaCENED = gen.ripartito

        ' A pure air system supplies air at 30, while a mixed air-water system supplies it at 20,
        ' because water terminals cover part of the load.
        If Not misto Then
            SiStH.Aeraulico_TemperaturaImmissioneAria = 30
        Else
            SiStH.Aeraulico_TemperaturaImmissioneAria = 20
        End If

        SiStH.Aeraulico_bool_ImpiantoMistoAriaAcqua = misto
        ' The system is flagged as not covering the ventilation service, and the simplified
        ' aeraulic distribution is switched off, so detailed data is used.
        SiStH.Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione = False
        SiStH.DistribuzioneAeraulica.boolSemplificatoAeraulico = False

        Dim GUID_SiH As String = ""
        ClGlobal.edificio.SistemiImpiantistici_H.Add(SiStH)

        Dim UTA1 As New TERMOLOG.Archivi.cl_UTA(TERMOLOG.Archivi.cl_UTA.E_SERVIZIO_UTA.H)

        ' The air-handling unit starts as a heating unit and is switched to the cooling service
        ' when the generator serves both heating and cooling.
        If gen.ServeH And gen.ServeC Then
            UTA1.Servizio = cl_UTA.E_SERVIZIO_UTA.C
        End If

        ' The unit is tied to the new system by GUID, and its name follows from how many units the
        ' building already has.
        UTA1.GUID_SI_H = SiStH.GUID
        UTA1.Nome = cl_UTA.CreaNome_Default(ClGlobal.edificio.UTA.Count)
        ' Both double-flow options get supply and extract fans; heat recovery (85%) is enabled
        ' only for the variant with recovery.
        If gen.ventilazioneTuttaria = clWizardImpianti_Generatore.E_VENTILAZIONE_TUTTARIA.DOPPIOFLUSSOCON Or gen.ventilazioneTuttaria = clWizardImpianti_Generatore.E_VENTILAZIONE_TUTTARIA.DOPPIOFLUSSOSENZA Then
            'doppio flusso
            UTA1.boolRecuperoCalore = gen.ventilazioneTuttaria = clWizardImpianti_Generatore.E_VENTILAZIONE_TUTTARIA.DOPPIOFLUSSOCON
            UTA1.RecuperoCalore_PercEfficienzaNom = 0.85 * 100
            UTA1.boolVentilatoreRipresa = True
            UTA1.VentilatoreRipresa_PercPotenzaEffettiva = 100
            UTA1.VentilatoreRipresa_AssEle = gen.welutaripresa
            UTA1.boolVentilatoreMandata = True
            UTA1.VentilatoreMandata_PercPotenzaEffettiva = 100
            UTA1.VentilatoreMandata_AssEle = gen.welutamandata
            UTA1.PrePostRiscaldamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RISC.Acqua
            ' A water cooling coil is selected only when the generator also serves cooling,
            ' matching boolPreRaffrescamento below.
            If gen.ServeC Then
                UTA1.PreRaffrescamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RAFF.ACQUA
            End If

            UTA1.boolPrePostRiscaldamento = True
            UTA1.boolPreRaffrescamento = gen.ServeC

        ElseIf gen.ventilazioneTuttaria = clWizardImpianti_Generatore.E_VENTILAZIONE_TUTTARIA.SINGOLOFLUSSO Then
            'singolo flusso mandata
            UTA1.boolRecuperoCalore = False
            UTA1.boolVentilatoreRipresa = False
            UTA1.boolVentilatoreMandata = True
            UTA1.VentilatoreMandata_PercPotenzaEffettiva = 100
            UTA1.VentilatoreMandata_AssEle = gen.welutamandata
            UTA1.PrePostRiscaldamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RISC.Acqua
            If gen.ServeC Then
                UTA1.PreRaffrescamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RAFF.ACQUA
            End If
            UTA1.boolPrePostRiscaldamento = True
            UTA1.boolPreRaffrescamento = gen.ServeC

        End If

        'USCITA DELLA PORTATA ANCHE NEL GENERATORE DI CALORE IN CASO DI IBRIDO

        If misto Then
            ' In a mixed system the most recently added heat plant is linked to this unit, and so
            ' is the one before it when the last plant is hybrid and at least two exist.
            ClGlobal.edificio.CentraliTermiche(ClGlobal.edificio.CentraliTermiche.Count - 1).boolUTA = True
            ClGlobal.edificio.CentraliTermiche(ClGlobal.edificio.CentraliTermiche.Count - 1).GUID_UTA = UTA1.GUID
            If ClGlobal.edificio.CentraliTermiche(ClGlobal.edificio.CentraliTermiche.Count - 1).Ibrida Then
                If ClGlobal.edificio.CentraliTermiche.Count > 1 Then
                    ClGlobal.edificio.CentraliTermiche(ClGlobal.edificio.CentraliTermiche.Count - 2).boolUTA = True
                    ClGlobal.edificio.CentraliTermiche(ClGlobal.edificio.CentraliTermiche.Count - 2).GUID_UTA = UTA1.GUID
                End If
            End If
        End If

        GUID_SiH = SiStH.GUID
        SiStH = Nothing
        Dim Attivo As Boolean
        ' tg is declared once outside the loop, so zones for which it stays Nothing are skipped
        ' without getting a branch.
        Dim tg As clWizardImpianti_TerminaleDiGeneratore = Nothing
        Dim guidramaria As New List(Of String)
        Dim guidramh As New List(Of String)
        ' Inactive zones are collected here so their other branches can be cleaned up once all
        ' flows are assigned.
        Dim czNoAria As New List(Of TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
        Dim portataAriaTot As Single = 0

        For Each czr As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            Attivo = gen.Terminali.TryGetTerminale(czr.GUID, tg)
            If tg Is Nothing Then Continue For
            If ui IsNot Nothing Then If czr.GUID_UI <> ui.GUID Then Attivo = False
            ' Inactive zones still get a branch, but it stays inactive and receives no air flows.
            If Not Attivo Then czNoAria.Add(czr)
            czr.Ramificazioni_H.Add(New cl_Ramificazione_H(GUID_SiH))

            Dim numportate As Integer = 0
            Dim RamH As cl_Ramificazione_H = czr.Ramificazioni_H(czr.Ramificazioni_H.Count - 1)
            With RamH
                .Nome = cl_Ramificazione.CreaNome_Default(czr.Ramificazioni_H.Count, clDati.E_SINGOLO_SERVIZIO.H)
                .boolAttiva_2013 = Attivo
                .enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico
                .enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                If Attivo Then
                    ' The GUIDs of active branches built here are recorded so the cleanup below
                    ' leaves them alone.
                    guidramh.Add(.GUID)
                    For Each loc As TERMOLOG.Archivi.Edificio.clLocale_11300 In czr.collLocali
                        Dim ventServizio = loc.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                        ' Only rooms that already use mechanical ventilation with a direct flow
                        ' are sized and counted; each flow GUID is stored both on the branch and
                        ' in the call-wide list.
                        If ventServizio.boolVentilazioneMeccanica Then
                            If ventServizio.boolHoPortataDiretta Then
                                SistemaPortata(gen.ventilazioneTuttaria, misto, Sistema, czr, loc, ventServizio)
                                portataAriaTot += ventServizio.PortataDiretta.PortataMeccanica.qve_sup

                                .listaGUID_PortateAriaMeccaniche.Add(ventServizio.PortataDiretta.GUID)
                                guidramaria.Add(ventServizio.PortataDiretta.GUID)
                                numportate += 1

                            End If
                        End If


                        ' Each room's ventilation services are saved whether or not a flow was
                        ' assigned.
                        loc.collVentilazione_Servizi.SalvaXML(folderTemp, loc.Id, "")
                    Next
                End If
            End With

            ' If an active zone had no usable flow, every room gets a new direct mechanical flow,
            ' so the unit is never sized from an active zone with nothing in it.
            If Attivo And numportate = 0 Then
                For Each loc As TERMOLOG.Archivi.Edificio.clLocale_11300 In czr.collLocali
                    Dim ventServizio = loc.collVentilazione_Servizi.FindBy_Servizio(TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                    ventServizio.boolVentilazioneMeccanica = True
                    ventServizio.boolHoPortataDiretta = True
                    ' Fresh flow objects replace any existing ones before SistemaPortata fills
                    ' them; the name is built from the room description.
                    ventServizio.PortataDiretta = New TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataDiretta
                    ventServizio.PortataDiretta.Nome = "Portata - " & loc.Descrizione
                    ventServizio.PortataDiretta.PortataMeccanica = New TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica
                    SistemaPortata(gen.ventilazioneTuttaria, misto, Sistema, czr, loc, ventServizio)
                    portataAriaTot += ventServizio.PortataDiretta.PortataMeccanica.qve_sup
                    guidramaria.Add(ventServizio.PortataDiretta.GUID)
                    RamH.listaGUID_PortateAriaMeccaniche.Add(ventServizio.PortataDiretta.GUID)
                    loc.collVentilazione_Servizi.SalvaXML(folderTemp, loc.Id, "")
                Next
            End If


        Next
        ' The summed supply flows are multiplied by 3600 and rounded to two decimals: a total of
        ' 0.0525 becomes 189.
        portataAriaTot = portataAriaTot * 3600
        UTA1.VentilatoreRipresa_PortataNom = Math.Round(portataAriaTot, 2)
        ' Supply and extract fans share the same nominal flow, and the recovery unit copies it
        ' only when recovery is on.
        UTA1.VentilatoreMandata_PortataNom = UTA1.VentilatoreRipresa_PortataNom
        If UTA1.boolRecuperoCalore Then
            UTA1.RecuperoCalore_PortataNom = UTA1.VentilatoreMandata_PortataNom
        End If
        ' The unit joins the building only if the generator asks for one; the GUID links set above
        ' are made either way.
        If gen.UTA Then
            ClGlobal.edificio.UTA.Add(UTA1)
        End If


        'CASO RADIANTE
        Dim guidramInv As New List(Of String)
        ' For each inactive zone, any flow GUID assigned in this call is removed from its other
        ' branches, so one flow does not stay listed under two systems.
        For Each czr As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In czNoAria
            For Each ramgenerico As cl_Ramificazione_H In czr.Ramificazioni_H
                ' Branches whose GUID is in guidramh are skipped; for an inactive zone this list
                ' holds only branches from other zones, so all of this zone's branches are
                ' checked.
                If guidramh.Contains(ramgenerico.GUID) Then Continue For
                ' The matches are gathered first and removed afterwards, because removing from a
                ' list while For Each walks it would raise an error.
                guidramInv.Clear()
                For Each gr As String In ramgenerico.listaGUID_PortateAriaMeccaniche
                    If guidramaria.Contains(gr) Then guidramInv.Add(gr)
                Next
                For i As Integer = 0 To guidramInv.Count - 1
                    ramgenerico.listaGUID_PortateAriaMeccaniche.Remove(guidramInv(i))
                Next
            Next
            ' The zone's branches are saved after cleanup, once per inactive zone.
            czr.Salva_Ramificazioni_2013()
        Next
        Return True
    End Function

#End Region

End Class
