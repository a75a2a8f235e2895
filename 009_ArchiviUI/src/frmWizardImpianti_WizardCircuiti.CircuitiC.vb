' Sizes the photovoltaic panel count for the solar file and builds the cooling (C) plant systems,
' hydronic or air-based, that the plant wizard adds to the global building. Each builder creates
' one system, appends it to ClGlobal.edificio.SistemiImpiantistici_C, and then links each
' ZoneRiscaldate zone to it through a new C branch that stores the system GUID. Whether a zone's
' branch is active depends on the generator having a terminal for that zone, on the zone having
' cooling, and on the optional housing unit filter. The air builder also configures an air
' handling unit, sums the mechanical airflows of the active zones into its nominal flows, and
' afterwards strips this system's flows from the branches of zones without cooling.
Imports System.Windows.Forms.VisualStyles
Imports ArchiviUI.clWizardImpianti_TerminaleDiGeneratore
Imports DevComponents.AdvTree
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe
Imports TERMOLOG
Imports TERMOLOG.Archivi

Partial Public Class frmWizardImpianti_WizardCircuiti
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Each method here runs under On Error Resume Next, so a failing statement is skipped and the
    ''' next one runs. idcollettore selects the source of the panel data: a positive id loads it
    ''' from the database, -99 takes the panel already held by the solar file, and any other value
    ''' takes a default kpv for that id. Panels from the database or the file are scaled by 0.001,
    ''' and defaults by 1.
    ''' </summary>
    Private Sub CalcolaPannelli(ByRef fileImpianto As Archivi.Solare.clSolarePhv, ByVal potenza As Single, ByVal idcollettore As Integer)
        On Error Resume Next
        Dim collettore As New Archivi.Elementi.clPannelloFotovoltaico

        Dim fattore_aree As Double = 1
        Dim k As Integer = idcollettore
        Select Case k
            Case > 0
                collettore.readFromDB(k, Nothing)
                fattore_aree = 0.001
                ' A stored panel with zero absorbing surface gets 1 and is written back to the
                ' database, so later reads of the same record also see a non-zero surface.
                If collettore.SupAssorbente = 0 Then
                    collettore.SupAssorbente = 1
                    collettore.writeOnDB(Nothing, False, False)
                End If
            Case -99
                If Not IsNothing(fileImpianto.pannelloFv) Then
                    fattore_aree = 0.001
                    collettore = fileImpianto.pannelloFv
                Else
                    collettore.kpv = Archivi.clServizio.DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(idcollettore)
                End If
            Case Else
                collettore.kpv = Archivi.clServizio.DEFAULT_Eff_per_COLLETTORE_STANDARD_FV(idcollettore)
        End Select

        If collettore.SupAssorbente = 0 Then
            collettore.SupAssorbente = 1
        End If

        ' Adding 0.5 rounds the quotient to the nearest count when it is stored. For example,
        ' potenza 3 with kpv 300 and factor 0.001 gives 3 / 0.3 = 10, plus 0.5 gives 10.5. With a
        ' default kpv the factor stays 1, so kpv is used unscaled.
        fileImpianto.wizard.Collettore_Numero = potenza / (collettore.kpv * fattore_aree) + 0.5
    End Sub

    ''' <summary>
    ''' Builds the "STATODIFATTO" solar file name for the given guid inside the temporary folder. If
    ''' the call fails, the error is skipped and the function returns Nothing.
    ''' </summary>
    Public Function getNameFileSolarefv(ByVal _guid As String) As String
        On Error Resume Next
        getNameFileSolarefv = Archivi.Solare.NomiFile.nomeFileSlrY_2012(ClGlobal.folderTemp, _guid, "STATODIFATTO")
    End Function

#Region "Circuito Idronico C"
    ''' <summary>
    ''' tipoDistribuzione 0 selects tabular distribution and 2 selects tabular plus detailed, while
    ''' any other value sets neither flag and leaves the distribution defaults. The function returns
    ''' True whatever happens inside it.
    ''' </summary>
    Private Function CreaCircuitoIdronicoC(ByVal gen As clWizardImpianti_Generatore, ByVal tipoDistribuzione As Integer, ByVal ui As Archivi.Edificio.UnitàImmobiliare) As Boolean
        On Error Resume Next
        Dim sist_C As New cl_SistemaImpiantistico_C()
        sist_C.Codice = cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H)
        sist_C.Nome = cl_SistemaImpiantistico.CreaNome_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO)
        sist_C.RipartizioneAutomaticaCENED = gen.ripartito
        sist_C.DistribuzioneIdronica.boolTabellareIdronico = (tipoDistribuzione = 0)
        sist_C.DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = (tipoDistribuzione = 2)

        If sist_C.DistribuzioneIdronica.boolTabellareIdronico Then
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                sist_C.DistribuzioneIdronica.cmbImpianto = 0
                sist_C.DistribuzioneIdronica.cmbTipoDistribuzione_C = 0
                ' The insulation choice is 0 for buildings built after 1993 and 1 otherwise. The
                ' centralized and independent branches currently assign identical values.
                sist_C.DistribuzioneIdronica.cmbIsolamentoDistribuzione = IIf(ClGlobal.prog.AnnoCostruzione > 1993, 0, 1)
            Else
                sist_C.DistribuzioneIdronica.cmbImpianto = 0
                sist_C.DistribuzioneIdronica.cmbTipoDistribuzione_C = 0
                sist_C.DistribuzioneIdronica.cmbIsolamentoDistribuzione = IIf(ClGlobal.prog.AnnoCostruzione > 1993, 0, 1)
            End If

            sist_C.DistribuzioneIdronica.cmbTipoVelocita = 0
            sist_C.DistribuzioneIdronica.boolSistemaGenerazioneTemperaturaFissa_2013 = True
            sist_C.DistribuzioneIdronica.PA_SistemaDistribuzione = gen.wpompe

            ' A positive pump power from the generator switches the velocity type from 0 to 1, so
            ' a generator with no pump power keeps type 0.
            If sist_C.DistribuzioneIdronica.PA_SistemaDistribuzione > 0 Then
                sist_C.DistribuzioneIdronica.cmbTipoVelocita = 1
            End If
        End If

        ' The GUID is kept before the local reference is cleared, because every zone branch
        ' created below refers to the system only through this string.
        Dim GUID_SIST_C As String = sist_C.GUID
        ClGlobal.edificio.SistemiImpiantistici_C.Add(sist_C)
        sist_C = Nothing

        Dim presenzaRaffresc As Boolean
        Dim t As clWizardImpianti_TerminaleDiGeneratore = Nothing

        Dim tf_tubi As Single = 7
        Dim tr_tubi As Single = 12

        For Each zr In ZoneRiscaldate
            t = Nothing
            ' Cooling counts as present only when the generator has a terminal for the zone and
            ' the zone has cooling enabled. When a unit is given, zones of other units are forced
            ' inactive.
            presenzaRaffresc = gen.Terminali.TryGetTerminale(zr.GUID, t) AndAlso zr.boolRaffrescamentoPresente
            If Not ui Is Nothing Then
                If zr.GUID_UI <> ui.GUID Then presenzaRaffresc = False
            End If

            ' Every zone gets a branch tied to this system, even when the generator has no
            ' terminal for it. Such a branch keeps only its constructor defaults.
            zr.Ramificazioni_C.Add(New cl_Ramificazione_C(GUID_SIST_C))

            If t IsNot Nothing Then
                CreaRamIdronicaC(zr, gen.termostatiche, gen.numTerminali, tf_tubi, tr_tubi, zr.Ramificazioni_C(zr.Ramificazioni_C.Count - 1), presenzaRaffresc, t.T1)

                ' A second terminal type adds a second branch, unless it is zero or a radiator.
                ' For example, T1 = pannello with T2 = fancoil gives two branches in the zone.
                If t.T2 <> 0 AndAlso t.T2 <> E_TERMINALE.radiatore Then
                    zr.Ramificazioni_C.Add(New cl_Ramificazione_C(GUID_SIST_C))
                    CreaRamIdronicaC(zr, gen.termostatiche, gen.numTerminali, tf_tubi, tr_tubi, zr.Ramificazioni_C(zr.Ramificazioni_C.Count - 1), presenzaRaffresc, t.T2)
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Configures the last branch added to the zone and gives it one emission terminal. The
    ''' terminal's supply and return temperatures are copied from the branch's design values. For
    ''' terminal types other than pannello and fancoil, neither case runs, so the terminal keeps
    ''' only its name, temperatures and unregulated flag.
    ''' </summary>
    Private Sub CreaRamIdronicaC(ByVal ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByVal termostatiche As Boolean, ByVal numero As Integer, ByVal tf As Single, ByVal tr As Single, ByVal Ram_C As cl_Ramificazione_C, ByVal attivo As Boolean, ByVal TipoRam_IDRO As E_TERMINALE)
        On Error Resume Next
        If termostatiche And Not (TipoRam_IDRO = E_TERMINALE.radiatore) Then termostatiche = False
        With Ram_C
            ' The branch name uses the zone's branch count, which already includes this branch.
            ' The terminal name uses the terminal count taken before the terminal is added.
            .Nome = cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_C.Count, clDati.E_SINGOLO_SERVIZIO.H)
            .boolAttiva_2013 = attivo

            Dim TE As New cl_Ramificazione_TerminaleEmissione()
            TE.Nome = cl_Ramificazione_TerminaleEmissione.CreaNome_Default(.coll_TerminaliEmissione.Count)
            TE.T_mandata = .Teta_f_des
            TE.T_ritorno = .Teta_r_des
            TE.boolSenzaRegolazione = True

            With TE
                Select Case TipoRam_IDRO
                    Case E_TERMINALE.pannello
                        Ram_C.cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_soffitto
                        Ram_C.cmbCategorieTerminali = Archivi.cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore
                        .Esponente_curva = 1.1
                        .Potenza_termica_nominale = 80

                        ' The mean fluid temperature is measured against a fixed 26 °C room. For
                        ' example, 7 and 12 give 26 − 9.5 = 16.5.
                        .Differenza_T_media_fluido_ambiente = 26 - (.T_mandata + .T_ritorno) / 2
                        .CoeffMolt = ZR.SupUtile
                        ' Fi_primo_des is not set in this case before it is multiplied by the
                        ' zone's usable area, so the value it already holds is used.
                        .Fi_des = .Fi_primo_des * .CoeffMolt
                        .Calcola(E_SERVIZIO.H, 26)
                    Case E_TERMINALE.fancoil
                        Ram_C.cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici
                        Ram_C.cmbCategorieTerminali = Archivi.cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Unità_canalizzabili
                        .Esponente_curva = 1
                        .boolRicavaB = True
                        .Potenza_termica_nominale = 65

                        .Differenza_T_media_fluido_ambiente = 26 - (.T_mandata + .T_ritorno) / 2
                        ' With exponent 1, B = 65 / ΔT, and the next line gives B·ΔT = 65 again,
                        ' whatever ΔT is (for 16.5, B ≈ 3.94). Fi_des is then 65 times the usable
                        ' area, for example 6500 for 100 m².
                        .B = .Potenza_termica_nominale / .Differenza_T_media_fluido_ambiente ^ .Esponente_curva
                        .Fi_primo_des = .B * .Differenza_T_media_fluido_ambiente ^ .Esponente_curva

                        .CoeffMolt = ZR.SupUtile
                        .Fi_des = .Fi_primo_des * .CoeffMolt
                        .Calcola(E_SERVIZIO.H, 26)

                        ' Fan power is 12 per terminal. For example, 4 terminals give 48.
                        Ram_C.PotenzaElettrica = 12 * numero
                        Ram_C.cmbVentilatore = 1
                End Select
            End With
            ' The branch design power is copied from the terminal after Calcola has run. For
            ' unhandled types it is the terminal's default value.
            Ram_C.Fi_des = TE.Fi_des

            .coll_TerminaliEmissione.Add(TE)
        End With

    End Sub

#End Region

#Region "Circuito Aeraulico c"
    ''' <summary>
    ''' Creates the air system and configures an air handling unit. It then gives each zone that has
    ''' a generator terminal a vent-outlet branch and sums the mechanical flows of its active zones
    ''' into the unit's nominal flows. The function returns True whatever happens inside it.
    ''' </summary>
    Private Function CreaCircuitoAeraulicoC(ByVal gen As clWizardImpianti_Generatore, ByVal misto As Boolean, ByVal tipodistribuzione As Integer, ByVal ui As Archivi.Edificio.UnitàImmobiliare) As Boolean
        On Error Resume Next
        Dim Nome_dbRelazione As String = Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp)
        Dim guid_SIST_C As String = ""

        Dim sist_C As New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        sist_C.Codice = cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H)
        sist_C.Nome = cl_SistemaImpiantistico.CreaNome_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        sist_C.RipartizioneAutomaticaCENED = gen.ripartito

        If Not misto Then
            ' Supply air temperature is 21 for an all-air plant and 26 for a mixed air-water
            ' plant.
            sist_C.Aeraulico_TemperaturaImmissioneAria = 21
        Else
            sist_C.Aeraulico_TemperaturaImmissioneAria = 26
        End If
        sist_C.Aeraulico_bool_ImpiantoMistoAriaAcqua = misto
        sist_C.Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione = False
        sist_C.DistribuzioneAeraulica.boolSemplificatoAeraulico = False


        ClGlobal.edificio.SistemiImpiantistici_C.Add(sist_C)


        Dim uta As New cl_UTA(cl_UTA.E_SERVIZIO_UTA.H)
        Dim esisteUTA As Boolean
        ' When the generator serves both heating and cooling, the last existing unit in the
        ' building is reused and switched to Servizio 2, provided the building has one. esisteUTA
        ' then stops the unit from being added a second time further down.
        If gen.ServeH And gen.ServeC Then
            If ClGlobal.edificio.UTA.Count > 0 Then
                uta = ClGlobal.edificio.UTA(ClGlobal.edificio.UTA.Count - 1)
            End If
            uta.Servizio = 2
            esisteUTA = True
        End If

        With uta
            .GUID_SI_C = sist_C.GUID
            .Nome = cl_UTA.CreaNome_Default(ClGlobal.edificio.UTA.Count)

            ' Double flow sets up both fans at full power and an 85% recovery, with the recovery
            ' enabled only for the "with recovery" variant. Single flow sets up only the supply
            ' fan. Any other ventilation type leaves the unit's defaults unchanged. In the
            ' configured cases the water cooling coil is enabled only if the generator serves
            ' cooling.
            If gen.ventilazioneTuttaria = clWizardImpianti_Generatore.E_VENTILAZIONE_TUTTARIA.DOPPIOFLUSSOCON Or gen.ventilazioneTuttaria = clWizardImpianti_Generatore.E_VENTILAZIONE_TUTTARIA.DOPPIOFLUSSOSENZA Then
                .boolRecuperoCalore = (gen.ventilazioneTuttaria = clWizardImpianti_Generatore.E_VENTILAZIONE_TUTTARIA.DOPPIOFLUSSOCON)
                .RecuperoCalore_PercEfficienzaNom = 85
                .boolVentilatoreRipresa = True
                .VentilatoreRipresa_PercPotenzaEffettiva = 100
                .VentilatoreRipresa_AssEle = gen.welutaripresa
                .boolVentilatoreMandata = True
                .VentilatoreMandata_PercPotenzaEffettiva = 100
                .VentilatoreMandata_AssEle = gen.welutamandata
                .PrePostRiscaldamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RISC.ACQUA
                If gen.ServeC Then .PreRaffrescamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RAFF.ACQUA
                .boolPrePostRiscaldamento = True
                .boolPreRaffrescamento = gen.ServeC

            ElseIf gen.ventilazioneTuttaria = clWizardImpianti_Generatore.E_VENTILAZIONE_TUTTARIA.SINGOLOFLUSSO Then
                .boolRecuperoCalore = False
                .boolVentilatoreRipresa = False
                .boolVentilatoreMandata = True
                .VentilatoreMandata_PercPotenzaEffettiva = 100
                .VentilatoreMandata_AssEle = gen.welutamandata
                .PrePostRiscaldamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RISC.ACQUA
                If gen.ServeC Then .PreRaffrescamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RAFF.ACQUA
                .boolPrePostRiscaldamento = True
                .boolPreRaffrescamento = gen.ServeC
            End If
        End With

        If misto Then
            ' The last thermal plant in the building is linked to the unit by GUID. At least one
            ' plant must already exist, otherwise the index −1 fails and both lines are skipped.
            ClGlobal.edificio.CentraliTermiche(ClGlobal.edificio.CentraliTermiche.Count - 1).boolUTA = True
            ClGlobal.edificio.CentraliTermiche(ClGlobal.edificio.CentraliTermiche.Count - 1).GUID_UTA = uta.GUID
        End If

        guid_SIST_C = sist_C.GUID
        sist_C = Nothing


        Dim ZRdaCancellare As New List(Of Archivi.Edificio.clZonaRiscaldata_11300)
        Dim presenzaRaffresc As Boolean
        Dim t As clWizardImpianti_TerminaleDiGeneratore = Nothing

        Dim GUID_portate_s_3 As New List(Of String)         'GUID delle portate meccaniche inserite    SISTEMA 3
        Dim GUID_ram_s_3 As New List(Of String)             'GUID delle ramificazioni in cui ho inserito la portata        SISTEMA 3
        Dim contaPortate_s3 As Integer
        Dim portata As Single
        For Each zr In ZoneRiscaldate

            t = Nothing
            presenzaRaffresc = gen.Terminali.TryGetTerminale(zr.GUID, t) AndAlso zr.boolRaffrescamentoPresente
            ' Unlike the hydronic builder, zones without a generator terminal get no branch at all
            ' here.
            If t Is Nothing Then Continue For

            If Not ui Is Nothing Then
                If zr.GUID_UI <> ui.GUID Then presenzaRaffresc = False
            End If


            ' Zones without active cooling still get an inactive branch. They are queued so that
            ' this system's airflows can be removed from their branches at the end.
            If Not presenzaRaffresc Then
                ZRdaCancellare.Add(zr)
            End If

            zr.Ramificazioni_C.Add(New cl_Ramificazione_C(guid_SIST_C))

            contaPortate_s3 = 0 'numero di portate inserite in scacchiera    SISTEMA 3
            Dim ramc = zr.Ramificazioni_C(zr.Ramificazioni_C.Count - 1)
            With ramc
                .Nome = cl_Ramificazione.CreaNome_Default(zr.Ramificazioni_C.Count, clDati.E_SINGOLO_SERVIZIO.H)
                .boolAttiva_2013 = presenzaRaffresc
                .cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette
                .cmbCategorieTerminali = cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Unità_canalizzabili

                .DeltaTeta_des = cl_Ramificazione_C.Calcola_DetaTetaDes(.Teta_f_des, .Teta_r_des, zr.TempIntRaffrescamento)


                If presenzaRaffresc Then

                    ' Only branches of active zones are recorded. The final cleanup skips these
                    ' branches.
                    GUID_ram_s_3.Add(.GUID)

                    For Each loc As Archivi.Edificio.clLocale_11300 In zr.collLocali
                        Dim qve As Archivi.Edificio.clLocale_Ventilazione_Servizio = loc.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                        If qve.boolVentilazioneMeccanica Then
                            If qve.boolHoPortataDiretta Then

                                ' SistemaPortata runs before qve_sup is read, so the flow added to
                                ' the total is the one it leaves on the room's direct flow.
                                SistemaPortata(gen.ventilazioneTuttaria, misto, Nome_dbRelazione, zr, loc, qve)

                                portata += qve.PortataDiretta.PortataMeccanica.qve_sup
                                .listaGUID_PortateAriaMeccaniche.Add(qve.PortataDiretta.GUID)

                                GUID_portate_s_3.Add(qve.PortataDiretta.GUID)
                                contaPortate_s3 += 1
                            End If
                        End If
                        ' Each room's ventilation services are saved to the temporary folder
                        ' whether or not a flow was taken from it.
                        loc.collVentilazione_Servizi.SalvaXML(ClGlobal.folderTemp, loc.Id, "")

                    Next
                End If
            End With

            ' When an active zone has no room with an existing mechanical direct flow, every room
            ' receives a new one and it is assigned to this branch. This way no active zone is
            ' left without airflow.
            If presenzaRaffresc And contaPortate_s3 = 0 Then 'Assegno la portata a tutti i locali della zona termica (SISTEMA 3)

                For Each loc3 In zr.collLocali
                    Dim qve = loc3.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                    qve.boolVentilazioneMeccanica = True
                    qve.boolHoPortataDiretta = True
                    qve.PortataDiretta = New Archivi.Edificio.clLocale_Ventilazione_PortataDiretta
                    qve.PortataDiretta.Nome = "Portata - " & loc3.Descrizione
                    qve.PortataDiretta.PortataMeccanica = New Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica


                    SistemaPortata(gen.ventilazioneTuttaria, misto, Nome_dbRelazione, zr, loc3, qve) 'portata progetto

                    portata += qve.PortataDiretta.PortataMeccanica.qve_sup

                    GUID_portate_s_3.Add(qve.PortataDiretta.GUID)   'memorizzo nome portata  SISTEMA 3
                    ramc.listaGUID_PortateAriaMeccaniche.Add(qve.PortataDiretta.GUID)

                    loc3.collVentilazione_Servizi.SalvaXML(ClGlobal.folderTemp, loc3.Id, "")
                Next
            End If

        Next
        ' The flow is summed over all zones, because it is never reset inside the loop. The total
        ' is then converted to m³/h by multiplying by 3600, so for example 0.05 + 0.03 becomes
        ' 0.08 × 3600 = 288.
        portata *= 3600 'm³/h

        uta.VentilatoreRipresa_PortataNom = portata
        uta.VentilatoreMandata_PortataNom = portata
        ' Recovery and cooling-coil flows are set only when those parts were enabled above. Both
        ' fan flows are always set.
        If uta.boolRecuperoCalore Then uta.RecuperoCalore_PortataNom = portata
        If uta.boolPreRaffrescamento Then uta.PortataAriaRichiesta_Raff = portata

        ' A new unit is added to the building only when the generator uses one and no existing
        ' unit was reused.
        If gen.UTA AndAlso Not esisteUTA Then ClGlobal.edificio.UTA.Add(uta)

        'elimino dalle portate scacchiera del sistema terminale C 
        '(SISTEMA 3) le portate inserite nel sistema C e
        'inserisco nuove portate scacchiera del sistema terminale C
        '(SISTEMA 3) nelle ramificazioni C che non sono attive.
        Dim GUID_portate_sist_3 As New List(Of String)
        For Each Zr In ZRdaCancellare
            For Each ramC In Zr.Ramificazioni_C
                ' Branches that received flows from active zones are left untouched.
                If GUID_ram_s_3.Contains(ramC.GUID) Then Continue For

                ' Matching GUIDs are collected first and removed afterwards, so the list being
                ' iterated is never modified during its own loop.
                GUID_portate_sist_3.Clear() 'rimuove dalla lista scacchiera le 
                'portate appartenenti all'impianto C
                For Each guid_portata In ramC.listaGUID_PortateAriaMeccaniche

                    If GUID_portate_s_3.Contains(guid_portata) Then
                        GUID_portate_sist_3.Add(guid_portata)
                    End If

                Next

                For i = 0 To GUID_portate_sist_3.Count - 1 'rimuove dalla lista scacchiera le portate dell‘impianto C
                    ramC.listaGUID_PortateAriaMeccaniche.Remove(GUID_portate_sist_3(i))
                Next
            Next
            ' After their flow lists are trimmed, the branches of each queued zone are saved.
            Zr.Salva_Ramificazioni_2013()
        Next

        Return True
    End Function

#End Region


End Class
