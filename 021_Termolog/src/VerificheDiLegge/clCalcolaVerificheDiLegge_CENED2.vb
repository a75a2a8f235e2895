' Runs the CENED 2.0 set of legal-compliance checks and collects them into a
' clVerificheLeggeCENED2 instance, one group of checked elements per required check.
' Carica_Certificazione reads the CENED calculation saved for the current certification into
' pXMLCened, and pRisCened2 exposes its output section. H'T, the EP indices, the seasonal
' efficiencies and the renewable-coverage checks read that output directly, while other groups
' come from inherited Calcola... methods. When the project is flagged as nearly-zero-energy, the
' intervention type is switched to ProgettoEnergiaQuasiZero around base preparation and around the
' checks, then set back. Results are serialized unless a CAM check is running.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.Programma
Namespace VerificheDiLegge
Public Class clCalcolaVerificheDiLegge_CENED2
    Inherits clCalcolaVerificheDiLegge


    ''' <summary>
    ''' Hands all three arguments straight to the base class and adds no state of its own.
    ''' </summary>
    Public Sub New(_progettoCorrente As TERMOLOG.Archivi.clProgetto, folder_temp As String, _Edificio As Archivi.Edificio.Edificio)
        MyBase.New(_progettoCorrente, folder_temp, _Edificio)

    End Sub
    ''' <summary>
    ''' Builds the checker from the global current project, temp folder and building.
    ''' </summary>
    Public Sub New()
        Me.New(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, TERMOLOG.Archivi.ClGlobal.edificio)
    End Sub
    ''' <summary>
    ''' Parsed CENED calculation. It is set only in Carica_Certificazione and is Nothing until a
    ''' result file for the current certification has been read there.
    ''' </summary>
    Private pXMLCened As CENED_2_0.calcolo
    ''' <summary>
    ''' Every CENED-based check tests this for Nothing first and then returns an empty list or
    ''' Nothing instead of reading output fields.
    ''' </summary>
    Private ReadOnly Property pRisCened2 As CENED_2_0.datiOutput
        Get
            If pXMLCened Is Nothing Then Return Nothing
            Return pXMLCened.datiOutput
        End Get
    End Property

    ''' <summary>
    ''' Replaced by a new instance at the start of each CalcolaVerifiche run and exposed read-only
    ''' through VerificheLeggeCENED2. It is Nothing before the first run.
    ''' </summary>
    Private IstanzaVerifiche As clVerificheLeggeCENED2
    ReadOnly Property VerificheLeggeCENED2 As clVerificheLeggeCENED2
        Get
            Return IstanzaVerifiche
        End Get
    End Property

    ''' <summary>
    ''' Reads the CENED result before the base loading runs. Under On Error Resume Next a failing
    ''' statement is skipped and the method carries on.
    ''' </summary>
    Protected Overrides Sub Carica_Certificazione()
        'lettura XML di riferimento della certificazione in corso di seganzione
        'qu in sessione viene caricato il risultdato del calcolo CENED+ basta solo rieseguito in batch non in interattivo per animare i dati dei comp2enti CENED+
        On Error Resume Next

        ' Only an existing result file is read. If it is missing or the read fails, pXMLCened
        ' stays Nothing, never the result of an earlier run.
        pXMLCened = Nothing
        ' The result file path is derived from GUID_Certificazione, so each certification reads
        ' only its own saved calculation.
        Dim FileXML = CENED20.ClCENED_Plus_2_0.FileXML_RELCALCOLO(GUID_Certificazione)
        If IO.File.Exists(FileXML) Then
            pXMLCened = CENED20.ClCENED_Plus_2_0.GetCalcolo(FileXML)
        End If
        MyBase.Carica_Certificazione()
    End Sub
    ''' <summary>
    ''' Lets the base preparation run as if the intervention were a nearly-zero-energy project
    ''' whenever the project carries that flag. The same switch is repeated inside CalcolaVerifiche.
    ''' </summary>
    Protected Overrides Sub PreparaStrutturePerVerifica()
        On Error Resume Next

        'faccio la verifica di legge seguendo il CENED normativa quasi ZER0max
        Dim energiaquaszeroCorrente As Boolean = False
        ' Example: a NZEB project under a CAM check with intervention
        ' NN_Ristrutturazione_importante_di_primo_livello keeps its type. The same project without
        ' a CAM check is switched.
        If ProgettoCorrente.EdificioEnergiaQuasiZero Then
            If Not (ProgettoCorrente.StoVerificandoCAM AndAlso (ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto OrElse ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello)) Then
                'però solo se non sto verificando CAM per ristrutturazione importante
                ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.ProgettoEnergiaQuasiZero
                energiaquaszeroCorrente = True
            End If
        End If


        ' Base preparation sees the switched intervention type while it builds the structure lists
        ' used later, such as Verifiche_STRUTTURE.
        MyBase.PreparaStrutturePerVerifica()

        'ripristino l'energia qasi zer0 che era applicata agli edifici
        If energiaquaszeroCorrente Then
            ' The type is written back only when it was switched above. It becomes the inherited
            ' value TipoIntervento_Legge90_NORMATIVA_NAEVLARIX_EdificioEnergiaQuasiZero.
            ProgettoCorrente.TipoIntervento_Legge90 = TipoIntervento_Legge90_NORMATIVA_NAEVLARIX_EdificioEnergiaQuasiZero
        End If


    End Sub


    ''' <summary>
    ''' Scans every subalterno, zone and dispersion in the CENED input for the dispersion whose id
    ''' equals idDisp and which references an opaque component. The first match returns that
    ''' component id and fills the zone name and the irradiation and shading ids through ByRef. The
    ''' result is -1 when nothing matches.
    ''' </summary>
    Private Function CENED2_Get_Opaca_Dispersione(idZona As Integer, idDisp As Integer, ByRef nomeZona As String, ByRef idIrr As Integer, ByRef idOmbra As Integer) As Integer

        On Error Resume Next
        ' The ByRef outputs are reset first, so a caller sees -1, -1 and "" after a failed search,
        ' not values left from an earlier call.
        idIrr = -1
        idOmbra = -1
        nomeZona = ""

        For i As Integer = 0 To pXMLCened.datiInput.certificazione.datiEdificio.subalterni.subalterno.Length - 1
            With pXMLCened.datiInput.certificazione.datiEdificio.subalterni.subalterno(i)
                For j As Integer = 0 To .zone.Length - 1
                    'cerco l'opaca associata alla zona
                    For k As Integer = 0 To .zone(j).dispersioni.Length - 1
                        If .zone(j).dispersioni(k).id = idDisp Then
                            ' A dispersion with the right id but no opaque reference does not end
                            ' the search, and later zones are still scanned.
                            If .zone(j).dispersioni(k).rifOpacheSpecified Then
                                ' Irradiation and shading references are optional. Each one stays
                                ' -1 when its Specified flag is False, even on a match.
                                If .zone(j).dispersioni(k).rifIrraggiamentoSpecified Then
                                    idIrr = .zone(j).dispersioni(k).rifIrraggiamento
                                End If
                                If .zone(j).dispersioni(k).rifOmbreSpecified Then
                                    idOmbra = .zone(j).dispersioni(k).rifOmbre
                                End If
                                nomeZona = .zone(j).nome
                                Return .zone(j).dispersioni(k).rifOpache
                            End If
                        End If
                    Next
                Next
            End With
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Linear lookup of an opaque component's input name by id in the CENED dictionary. It returns
    ''' "" when no entry has that id.
    ''' </summary>
    Private Function CENED2_Get_Opaca_Nome(idopaca As Integer) As String
        With pXMLCened
            On Error Resume Next
            For i As Integer = 0 To .datiInput.certificazione.dizionario.servizioOpache.Length - 1
                With pXMLCened.datiInput.certificazione.dizionario.servizioOpache(i)
                    If .id = idopaca Then
                        Return .input.nome
                    End If
                End With
            Next
        End With
        Return ""
    End Function

    ''' <summary>
    ''' Same lookup pattern as CENED2_Get_Opaca_Nome, over the irradiation dictionary. It returns ""
    ''' when the id is absent.
    ''' </summary>
    Private Function CENED2_Get_Irraggiamento_Nome(idIrr As Integer) As String
        With pXMLCened
            On Error Resume Next
            For i As Integer = 0 To .datiInput.certificazione.dizionario.servizioIrraggiamento.Length - 1
                With pXMLCened.datiInput.certificazione.dizionario.servizioIrraggiamento(i)
                    If .id = idIrr Then
                        Return .input.nome
                    End If
                End With
            Next
        End With
        Return ""
    End Function
    ''' <summary>
    ''' Same lookup pattern over the shading dictionary, returning "" when the id is absent.
    ''' </summary>
    Private Function CENED2_Get_Ombra_Nome(idOmbra As Integer) As String
        With pXMLCened
            On Error Resume Next
            For i As Integer = 0 To .datiInput.certificazione.dizionario.servizioOmbre.Length - 1
                With pXMLCened.datiInput.certificazione.dizionario.servizioOmbre(i)
                    If .id = idOmbra Then
                        Return .input.nome
                    End If
                End With
            Next
        End With
        Return ""
    End Function


    ''' <summary>
    ''' Runs each check whose md_VerificheDiLegge flag requires it, in a fixed order, and stores
    ''' each result group on IstanzaVerifiche. Some later groups depend on earlier ones, such as the
    ''' η check inside plant efficiencies and Dlgs_28_Epi. It then saves the results and restores
    ''' the intervention type.
    ''' </summary>
    Protected Overrides Sub CalcolaVerifiche()
        On Error Resume Next

        ' A fresh instance each run, so groups whose flag is off keep their default state instead
        ' of results from a previous run.
        IstanzaVerifiche = New clVerificheLeggeCENED2

        IstanzaVerifiche.GUID_Certificazione = GUID_Certificazione
        IstanzaVerifiche.GUID_SCENARIO = GUID_Scenario

        ' The 15 steps match the 15 AvanzaStatus calls below, from condensation through saving
        ' data.
        ResetStatus(15)

        'faccio la verifica di legge seguendo il CENED normativa quasi ZER0max
        Dim energiaquaszeroCorrente As Boolean = False
        ' Same nearly-zero-energy switch as in PreparaStrutturePerVerifica. The resulting flag is
        ' also passed to the H'T check.
        If ProgettoCorrente.EdificioEnergiaQuasiZero Then
            If Not (ProgettoCorrente.StoVerificandoCAM AndAlso (ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto OrElse ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello)) Then
                'però solo se non sto verificando CAM per ristrutturazione importante
                ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.ProgettoEnergiaQuasiZero
                energiaquaszeroCorrente = True
            End If
        End If

        'CONDENSA SUPERFICIALE

        AvanzaStatus(My.Resources.Condensa_superficiale_e_inters)
        ' Both condensation checks share one SqlCe connection to the relation database in the temp
        ' folder. It is opened here and closed after both have run.
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_Condensa_Interstiziale_Superficiale Then
            Dim cn As System.Data.SqlServerCe.SqlCeConnection = Nothing
            Archivi.clHelperDBSqlCE.ApriConnessione(cn, Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp), False)

            IstanzaVerifiche.CondensaSuperficiale.VerificaRichiesta = True
            IstanzaVerifiche.CondensaSuperficiale.ElementiVerificati = CalcolaVerifica_CondensaSuperficiale(cn)

            'CONDENSA INTERSTIZIALE
            IstanzaVerifiche.CondensaInterstiziale.VerificaRichiesta = True
            IstanzaVerifiche.CondensaInterstiziale.ElementiVerificati = CalcolaVerifica_CondensaInterstiziale(cn)

            Archivi.clHelperDBSqlCE.ChiudiDB(cn)
            cn = Nothing
        End If

        'INERZIA TERMICA
        AvanzaStatus(My.Resources.Inerzia_termica)
        ' Inertia is required either by the CENED 2 flag or, during a CAM check, by the CAM flag.
        If (Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_InerziaTermica) OrElse (ProgettoCorrente.StoVerificandoCAM AndAlso Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CAM_InerziaTermica) Then
            'CAMBIAMENTO SU MILANO AL RIGO SOPRA PER COMODITà ANCHE PER IL CENED2
            'cambiato accorpando inerzia termica con legge 90
            IstanzaVerifiche.InerziaTermica.VerificaRichiesta = True
            IstanzaVerifiche.InerziaTermica.ElementiVerificati = CalcolaVerifica_InerziaTermica()
        End If


        'EDIFICI FUORI PROGETTO
        'A TERMS PER ORA NO!!!!


        'TRASMITTANZA STRUTTURE VERTICALI E SERRAMENTI
        AvanzaStatus(My.Resources.Trasmittanza_strutture0)
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_Trasmittanza_Strutture Then
            ' Marked required only if at least one of the six structure lists built during
            ' preparation has entries. The elements are computed either way.
            Dim _VerificaRichiesta As Boolean = (Verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache.Count > 0 OrElse _
                                                Verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count > 0 OrElse _
                                                Verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count > 0 OrElse _
                                                Verifiche_STRUTTURE.VerificaU_StruttureVersoTerreno.Count > 0 OrElse _
                                                Verifiche_STRUTTURE.VerificaU_Serramenti.Count > 0 _
                                                OrElse Verifiche_STRUTTURE.VerificaU_Strutture_ChiusureTecniche.Count > 0)
            IstanzaVerifiche.TrasmittanzaStrutture.VerificaRichiesta = _VerificaRichiesta
            IstanzaVerifiche.TrasmittanzaStrutture.ElementiVerificati = CalcolaVerifica_TrasmittanzaMedia()
        End If


        'TRASMITTANZA PARTIZIONI INTERNE
        AvanzaStatus(My.Resources.Trasmittanza_partizioni_intern0)
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_Trasmittanza_PartizioniInterne Then
            Dim _v As Boolean
            ' Climatic zones A and B never require the internal-partition check, and neither does
            ' classification E_4_1. Example: zone E, another classification and three partitions
            ' to check gives True.
            Select Case ProgettoCorrente.istanzaComune.ZonaClimatica_INDICE
                Case C_Bin.E_ZonaClimatica.A, C_Bin.E_ZonaClimatica.B
                    _v = False
                Case Else


                    If Not (ProgettoCorrente.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_4_1) Then
                        _v = (Verifiche_STRUTTURE.VerificaU_Partizioni_Interne.Count > 0)
                    Else
                        _v = False
                    End If
            End Select
            IstanzaVerifiche.TrasmittanzaPartizioni.VerificaRichiesta = _v
            IstanzaVerifiche.TrasmittanzaPartizioni.ElementiVerificati = CalcolaVerifica_TrasmittanzaPartizioni()


        End If


        'HprimoT
        AvanzaStatus("H'T")
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_HprimoT Then
            IstanzaVerifiche.HprimoT.VerificaRichiesta = True
            ' The nearly-zero-energy flag worked out above is handed to the H'T check.
            IstanzaVerifiche.HprimoT.ElementiVerificati = CalcolaVerifica_HprimoT_CENED2(energiaquaszeroCorrente)
        End If

        'ASolEst
        AvanzaStatus(My.Resources.Area_solare_estiva_equivalente)
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_ASolEst_ASupUtile Then
            IstanzaVerifiche.ASolEst.VerificaRichiesta = True
            IstanzaVerifiche.ASolEst.ElementiVerificati = CalcolaVerifica_ASolEst_ASupUtile(True)
        End If


        'gl_%
        AvanzaStatus(My.Resources.Fattore_di_trasmissione_solare0)
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_Finestre_ggl_sh Then
            Dim _Verifica As List(Of clElementoVerificato)
            _Verifica = CalcolaVerifica_Finestre_ggl_sh()
            IstanzaVerifiche.TrasmissioneSolare.ElementiVerificati = _Verifica
            ' Required only when the computed list has at least one element, so an empty result is
            ' not reported as a required check.
            IstanzaVerifiche.TrasmissioneSolare.VerificaRichiesta = IstanzaVerifiche.TrasmissioneSolare.ElementiVerificati.Count > 0
        End If
        'EP
        AvanzaStatus("Ep")
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_EpHnd_EpCnd_EpglTOT Then
            IstanzaVerifiche.Ep.VerificaRichiesta = True
            IstanzaVerifiche.Ep.ElementiVerificati = CalcolaVerifica_Ep(False)
        End If


        'H-w- (rendimenti impianti)
        AvanzaStatus(My.Resources.Efficienza_del_generatore_di_c2)
        ' Plant efficiencies combine three sub-checks: heat pumps, boilers, and an overall η check
        ' that depends on the first two.
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_RendimentiImpianti Then

            IstanzaVerifiche.RendimentoImpianto.Tag = GUID_Certificazione
            IstanzaVerifiche.RendimentoImpianto.VerificaRichiesta = True

            IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc = New clVerifica
            IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.VerificaRichiesta = True
            ' Heat-pump heating COP/GUE elements are computed first. Cooling EER elements are
            ' appended only when the building has a cooling system.
            IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.ElementiVerificati = CalcolaVerifica_COP_GUE_PompeCaloreH(guidCentrale, False)
            If Not ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.ElementiVerificati.AddRange(CalcolaVerifica_EER_PompeCaloreC(guidCentrale))
            End If
            ' A sub-check that produced no elements is marked not required. The same rule is
            ' applied to the boiler, η and whole-group results below.
            If (IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.NrVerifiche = 0) Then IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.VerificaRichiesta = False

            IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia = New clVerifica
            IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.VerificaRichiesta = True
            ' Boiler checks at full load and at 30% load are merged into one list.
            IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.ElementiVerificati = CalcolaVerifica_Caldaie_Eta100(guidCentrale, False)
            IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.ElementiVerificati.AddRange(CalcolaVerifica_Caldaie_Eta30(guidCentrale))
            If (IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.NrVerifiche = 0) Then IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.VerificaRichiesta = False

            ' The overall η check is required only if a required heat-pump or boiler sub-check
            ' failed. Example: required heat pumps not verified gives VerificaEta True even when
            ' boilers pass.
            Dim VerificaEta = False
            If IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.VerificaRichiesta AndAlso (Not IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.Verificata) Then VerificaEta = True
            If IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.VerificaRichiesta AndAlso (Not IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.Verificata) Then VerificaEta = True

            IstanzaVerifiche.RendimentoImpianto.Eta = New clVerifica
            IstanzaVerifiche.RendimentoImpianto.Eta.VerificaRichiesta = VerificaEta
            IstanzaVerifiche.RendimentoImpianto.Eta.ElementiVerificati = CalcolaVerifica_Eta()
            If (IstanzaVerifiche.RendimentoImpianto.Eta.NrVerifiche = 0) Then IstanzaVerifiche.RendimentoImpianto.Eta.VerificaRichiesta = False


            If (IstanzaVerifiche.RendimentoImpianto.NrVerifiche = 0) Then IstanzaVerifiche.RendimentoImpianto.VerificaRichiesta = False

        End If

        'eta (rendimenti complessivi)
        AvanzaStatus("Eta")
        ' The stand-alone η group runs only when the plant-efficiency block is off, so η is not
        ' reported in both places.
        If (Not Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_RendimentiImpianti) AndAlso Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_EtagH_EtagW_EtagC Then
            IstanzaVerifiche.Eta.VerificaRichiesta = True
            IstanzaVerifiche.Eta.ElementiVerificati = CalcolaVerifica_Eta()
        End If


        AvanzaStatus("Cip")
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Cip_CAM Then
            IstanzaVerifiche.Cip.VerificaRichiesta = True
            IstanzaVerifiche.Cip.ElementiVerificati = CalcolaVerifica_Cip()
        End If

        'MUFFE
        AvanzaStatus("Muffa")
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Muffa Then
            IstanzaVerifiche.Muffa.VerificaRichiesta = True
            IstanzaVerifiche.Muffa.ElementiVerificati = CalcolaVerifica_Muffa()
        End If

        'Rinnovabili
        AvanzaStatus(My.Resources.Rinnovabili)
        ' Renewable-energy coverage checks. The Epi check at the end depends on the QrGL and Phv
        ' results.
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_DLgs28 Then

            'QrW
            If Not usoTeleriscaldamentoHW Then
                ' DHW coverage is required unless the building has no DHW system. The element is
                ' still computed and added.
                IstanzaVerifiche.Dlgs_28_QrW.VerificaRichiesta = Not ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013
                IstanzaVerifiche.Dlgs_28_QrW.ElementiVerificati.Add(CalcolaVerifica_Dlgs_28_QrW())

                'QrGL
                IstanzaVerifiche.Dlgs_28_QrGL.VerificaRichiesta = True
                IstanzaVerifiche.Dlgs_28_QrGL.ElementiVerificati.Add(CalcolaVerifica_Dlgs_28_QrGL())
            End If

            'potenza Phv
            IstanzaVerifiche.Dlgs_28_Phv.VerificaRichiesta = True
            IstanzaVerifiche.Dlgs_28_Phv.ElementiVerificati.Add(CalcolaVerifica_Dlgs_28_potenzaPhv())
            'Epi
            If ((IstanzaVerifiche.Dlgs_28_QrGL.VerificaRichiesta AndAlso Not IstanzaVerifiche.Dlgs_28_QrGL.Verificata) OrElse (Not IstanzaVerifiche.Dlgs_28_Phv.Verificata)) Then
                IstanzaVerifiche.Dlgs_28_Epi.VerificaRichiesta = True
                IstanzaVerifiche.Dlgs_28_Epi.ElementiVerificati.Add(CalcolaVerifica_Dlgs_28_EpiLimiteCorrettoFonteRinnovabile())
            End If


        End If
        'Milano
        AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)
        If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_RegolamentoEdilizio_Milano Then
            ' The Milano Ep check runs only for intervention types ProgettoEnergiaQuasiZero,
            ' AltriInterventi, NUOVA_COSTRUZIONE, NN_Ampliamento... and NN_Riqualificazione....
            ' Example: NUOVA_COSTRUZIONE makes the inner test False, so the check runs. The switch
            ' above can make an NZEB project match here.
            If Not ((Not ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.ProgettoEnergiaQuasiZero _
                    AndAlso Not ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi _
                   AndAlso Not ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE _
                   AndAlso Not ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente _
                    AndAlso Not ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto) _
                        OrElse ProgettoCorrente.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello) Then

                IstanzaVerifiche.Milano_Ep.VerificaRichiesta = True
                ' True restricts the EP check to the global EPgl,tot element.
                IstanzaVerifiche.Milano_Ep.ElementiVerificati = CalcolaVerifica_Ep(True)
            End If

            'trasmittanza
            Dim _VerificaRichiesta As Boolean = (Verifiche_MILANO.VerificaU_Strutture_Verticali_Opache.Count > 0 OrElse _
                                                Verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count > 0 OrElse _
                                                Verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count > 0 OrElse _
                                                Verifiche_MILANO.VerificaU_Serramenti.Count > 0)
            IstanzaVerifiche.Milano_Trasmittanza.VerificaRichiesta = _VerificaRichiesta
            IstanzaVerifiche.Milano_Trasmittanza.ElementiVerificati = CalcolaVerifica_TrasmittanzaMilano()

            IstanzaVerifiche.Milano_Sfasamento.VerificaRichiesta = True
            IstanzaVerifiche.Milano_Sfasamento.ElementiVerificati = CalcolaVerifica_SfasamentoMilano()

            IstanzaVerifiche.Milano_Attenuazione.VerificaRichiesta = True
            IstanzaVerifiche.Milano_Attenuazione.ElementiVerificati = CalcolaVerifica_AttenuazioneMilano()

        End If
        AvanzaStatus(My.Resources.Salvataggio_dati)

        'Attestato di prestazione
        If Not ProgettoCorrente.StoVerificandoCAM Then
            ' Under a CAM check nothing is saved, and the results stay available only through
            ' VerificheLeggeCENED2.
            IstanzaVerifiche.Serialize(GUID_Certificazione, GUID_Scenario)
        End If

        ' Restores the intervention type only when this run switched it, as in
        ' PreparaStrutturePerVerifica.
        If energiaquaszeroCorrente Then
            ProgettoCorrente.TipoIntervento_Legge90 = TipoIntervento_Legge90_NORMATIVA_NAEVLARIX_EdificioEnergiaQuasiZero
        End If
    End Sub


    ''' <summary>
    ''' H'T from the CENED output, against its limit; the verdict is the engine's own NZEB check.
    ''' </summary>
    Private Function CalcolaVerifica_HprimoT_CENED2(edificioEnergiaQuasiZero As Boolean) As List(Of clElementoVerificato)
        On Error Resume Next
        Dim toReturn As New List(Of clElementoVerificato)
        ' Without CENED output an empty list is returned, not Nothing.
        If pRisCened2 Is Nothing Then Return toReturn
        Dim e As New clElementoVerificato
        e.Tag = GUID_Certificazione
        e.Nome = "H'T"
        e.Descrizione = "H'T"
        e.Valore = pRisCened2.h_primo_t
        e.Limite = pRisCened2.verificheNzeb.h_primo_t_lim
        e.Um = "W/m²K"
        e.Verificato = pRisCened2.verificheNzeb.verifica_h_primo_t
        ' VerificaOK is always True here. The pass/fail verdict is carried only by Verificato.
        e.VerificaOK = True
        toReturn.Add(e)
        Return toReturn
    End Function

    ''' <summary>
    ''' Builds EP rows from the CENED output: heating need, cooling need and global total, or only
    ''' the global total when soloGlobale is True. Tags 0, 2 and -1 identify the rows. Limits are
    ''' the output's reference values, and verdicts are the engine's NZEB flags, not a comparison
    ''' done here. It returns Nothing, not an empty list, when no output is loaded.
    ''' </summary>
    Private Function CalcolaVerifica_Ep(soloGlobale As Boolean) As List(Of clElementoVerificato)
        On Error Resume Next

        If (pRisCened2 Is Nothing) Then Return Nothing

        Dim Risultato_Verifica As New List(Of clElementoVerificato)
        Dim e As clElementoVerificato

        'ep.h.nd
        If Not soloGlobale Then
            e = New clElementoVerificato
            e.Tag = 0
            e.Nome = "EPH,nd"
            e.Descrizione = "EPH,nd"
            e.Valore = pRisCened2.ep_h_nd
            e.Limite = pRisCened2.ep_h_nd_rif
            e.Um = "kWh/m²a"
            e.Verificato = pRisCened2.verificheNzeb.verifica_ep_h_nd
            e.VerificaOK = True
            Risultato_Verifica.Add(e)
        End If
        'ep.cnd
        If Not soloGlobale Then
            e = New clElementoVerificato
            e.Tag = 2
            e.Nome = "EPC,nd"
            e.Descrizione = "EPC,nd"
            e.Valore = pRisCened2.ep_c_nd
            e.Limite = pRisCened2.ep_c_nd_rif
            e.Um = "kWh/m²a"
            e.Verificato = pRisCened2.verificheNzeb.verifica_ep_c_nd
            e.VerificaOK = True
            Risultato_Verifica.Add(e)
        End If
        'ep.gl.tot
        e = New clElementoVerificato
        e.Tag = -1
        e.Nome = "EPgl,tot"
        e.Descrizione = "EPgl,tot"
        e.Valore = pRisCened2.ep_gl_tot
        e.Limite = pRisCened2.ep_gl_tot_rif_prog
        e.Um = "kWh/m²a"
        e.Verificato = pRisCened2.verificheNzeb.verifica_ep_gl_tot
        e.VerificaOK = True
        Risultato_Verifica.Add(e)
        e = Nothing

        Return Risultato_Verifica
    End Function

    ''' <summary>
    ''' Heating efficiency is always included. DHW and cooling rows are added only when the building
    ''' has those systems, so the list has one to three elements.
    ''' </summary>
    Private Function CalcolaVerifica_Eta() As List(Of clElementoVerificato)
        On Error Resume Next

        If (pRisCened2 Is Nothing) Then Return Nothing

        Dim Risultato_Verifica As New List(Of clElementoVerificato)

        'eta servizio
        Risultato_Verifica.Add(CalcolaVerifica_Eta(Archivi.ClGlobal.E_SERVIZIO.H))

        If Not ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
            Risultato_Verifica.Add(CalcolaVerifica_Eta(Archivi.ClGlobal.E_SERVIZIO.W))
        End If

        If Not ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            Risultato_Verifica.Add(CalcolaVerifica_Eta(Archivi.ClGlobal.E_SERVIZIO.C))
        End If

        Return Risultato_Verifica
    End Function

    ''' <summary>
    ''' Builds one seasonal-efficiency row for a service. The Tag is the service's enum number
    ''' followed by "|".
    ''' </summary>
    Private Function CalcolaVerifica_Eta(ByVal servizio As Archivi.ClGlobal.E_SERVIZIO) As clElementoVerificato
        On Error Resume Next

        Dim e As New clElementoVerificato
        e.Tag = CInt(servizio) & "|"


        Dim EtaServizio As Double = 0

        Select Case servizio
            Case Archivi.ClGlobal.E_SERVIZIO.H
                e.Descrizione = My.Resources.ηg_H_tot_Efficienza_media_stag
                If pRisCened2 IsNot Nothing Then
                    EtaServizio = pRisCened2.epsilon_gh_yr_tot
                    ' The heating value is reported only when heating primary energy is nonzero.
                    ' Otherwise 0 is stored and fails against any positive limit.
                    e.Valore = IIf(pRisCened2.e_p_h_nren + pRisCened2.e_p_h_ren <> 0.0#, pRisCened2.epsilon_gh_yr_tot, 0)
                    e.Limite = pRisCened2.epsilon_gh_yr_rif
                End If
            Case Archivi.ClGlobal.E_SERVIZIO.W
                e.Descrizione = My.Resources.ηg_W_tot_Efficienza_media_stag
                If pRisCened2 IsNot Nothing Then
                    EtaServizio = pRisCened2.epsilon_gw_yr_tot
                    If pRisCened2.e_p_w_nren + pRisCened2.e_p_w_ren <> 0.0# AndAlso pRisCened2.superficieUtile <> 0.0# Then
                        ' The DHW value is worked out here, not read. Example: qd_hw_yr 3000,
                        ' superficieUtile 100 and primary energy 40 give 3000 / 100 / 40 = 0.75.
                        ' The guard avoids dividing by zero.
                        e.Valore = pRisCened2.qd_hw_yr / pRisCened2.superficieUtile / (pRisCened2.e_p_w_nren + pRisCened2.e_p_w_ren)
                    Else
                        e.Valore = 0.0#
                    End If
                    e.Limite = pRisCened2.epsilon_gw_yr_rif
                End If
            Case Archivi.ClGlobal.E_SERVIZIO.C
                e.Descrizione = My.Resources.ηg_C_tot_Efficienza_media_stag
                If pRisCened2 IsNot Nothing Then
                    EtaServizio = pRisCened2.epsilon_gc_yr_tot
                    e.Valore = IIf(pRisCened2.e_p_c_nren + pRisCened2.e_p_c_ren <> 0.0#, pRisCened2.epsilon_gc_yr_tot, 0)
                    e.Limite = pRisCened2.epsilon_gc_yr_rif
                End If
        End Select
        e.Nome = e.Descrizione
        e.Um = "-"
        e.VerificaOK = True

        ' Passing needs a value strictly above the limit. Example: 0.80 against 0.80 fails. A zero
        ' efficiency with limit 999.99 is counted as verified.
        e.Verificato = (e.Valore > e.Limite)
        If EtaServizio = 0.0# AndAlso e.Limite = 999.99 Then e.Verificato = True

        Return e
    End Function
    'fer_e_ w
    Private Function CalcolaVerifica_Dlgs_28_QrW() As clElementoVerificato
        On Error Resume Next

        If (pRisCened2 Is Nothing) Then Return Nothing

        Dim e As New clElementoVerificato
        e.Descrizione = My.Resources.Copertura_consumo_ACS
        e.Nome = e.Descrizione
        e.Valore = pRisCened2.qer_w_spf
        If ProgettoCorrente.EdificioInCentroStorico Then
            e.Limite = pRisCened2.verificheNzeb.qer_w_lim * 0.5
            e.Verificato = e.Valore >= e.Limite
        Else
            If ProgettoCorrente.EdificioPubblico Then
                e.Limite = pRisCened2.verificheNzeb.qer_w_lim * 1.1
                e.Verificato = e.Valore >= e.Limite
            Else
                e.Limite = pRisCened2.verificheNzeb.qer_w_lim
                e.Verificato = pRisCened2.verificheNzeb.verifica_qer_w
            End If
        End If
        e.Um = "-"
        ' VerificaOK follows the element's NotNaN result rather than being fixed True.
        e.VerificaOK = e.NotNaN

        Return e
    End Function

    ''' <summary>
    ''' Global renewable coverage, with the same historic-centre and public-building rules as
    ''' CalcolaVerifica_Dlgs_28_QrW but using the heating, cooling and DHW limit and verdict.
    ''' </summary>
    Private Function CalcolaVerifica_Dlgs_28_QrGL() As clElementoVerificato
        On Error Resume Next

        If (pRisCened2 Is Nothing) Then Return Nothing

        Dim e As New clElementoVerificato
        e.Descrizione = My.Resources.Copertura_consumi_globali
        e.Nome = e.Descrizione
        e.Valore = pRisCened2.qer_h_w_c_spf
        If ProgettoCorrente.EdificioInCentroStorico Then
            e.Limite = pRisCened2.verificheNzeb.qer_hcw_lim * 0.5
            e.Verificato = e.Valore >= e.Limite
        Else
            If ProgettoCorrente.EdificioPubblico Then
                e.Limite = pRisCened2.verificheNzeb.qer_hcw_lim * 1.1
                e.Verificato = e.Valore >= e.Limite
            Else
                e.Limite = pRisCened2.verificheNzeb.qer_hcw_lim
                e.Verificato = pRisCened2.verificheNzeb.verifica_qer_hcw
            End If
        End If
        e.Um = "-"
        e.VerificaOK = e.NotNaN
        Return e
    End Function
    'limite corretto fer
    Private Function CalcolaVerifica_Dlgs_28_EpiLimiteCorrettoFonteRinnovabile() As clElementoVerificato
        On Error Resume Next

        If (pRisCened2 Is Nothing) Then Return Nothing

        Dim e As New clElementoVerificato
        e.Descrizione = My.Resources.Prestazione_globale
        e.Nome = e.Descrizione
        e.Valore = pRisCened2.ep_gl_tot
        ' Coverage is passed as a percentage, together with PV effective power, gross area and the
        ' reference EP. Example: qer_h_w_c_spf 0.6 is passed as 60.
        e.Limite = Archivi.md_VerificheDiLegge.LIMITE_Legge90_DLgs28_EpLimiteCorrettoFonteRinnovabile(pRisCened2.qer_h_w_c_spf * 100.0#, PHVpotenzaEffettiva, PHVsLorda, pRisCened2.ep_gl_tot_rif_prog)
        e.Um = "kWh/m²a"
        ' The global EP passes when it is at or below the corrected limit, unlike the efficiency
        ' rows, which need a strictly higher value.
        e.Verificato = e.Valore <= e.Limite
        e.VerificaOK = e.NotNaN

        Return e
    End Function

End Class
End Namespace
