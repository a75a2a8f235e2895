' Runs the checks of the Legge90 set for one certification and scenario, and keeps the outcome in
' a clVerificheLegge90 container. Carica_Certificazione loads the extra result sets that some
' checks compare against: the Emilia-Romagna reference building with its plant details, and the
' Dlgs 199 reference. CalcolaVerifiche then decides, stage by stage, whether each check applies,
' fills it through the CalcolaVerifica_* helpers, and serializes the container unless CAM is being
' verified. Each helper builds elements that hold a value, a limit, a pass flag and a VerificaOK
' flag. For a nearly-zero-energy building, the loading, preparation and checking overrides each
' overwrite ProgettoCorrente.TipoIntervento_Legge90 for their own duration and write a value back
' at the end.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports Termolog.Archivi.Elementi
Imports Termolog.Archivi.Elementi.strutture.Obsoleto
Imports Termolog.Archivi.ElencoStrutturePerVerifica
Imports Termolog.Archivi.md_VerificheDiLegge
Imports Termolog.Archivi.Edificio
Imports DevComponents.Editors.DateTimeAdv
Imports TERMOLOG.Archivi.Utility5
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti.Programma
Imports DevComponents.DotNetBar
Imports System.Math

Namespace VerificheDiLegge
Public Class clCalcolaVerificheDiLegge_90
    Inherits clCalcolaVerificheDiLegge

    ''' <summary>
    ''' Passes the project, the temporary folder and the building straight to the base class, which
    ''' keeps them; nothing extra is set up here.
    ''' </summary>
    Public Sub New(_progettoCorrente As clProgetto, folder_temp As String, _Edificio As TERMOLOG.Archivi.Edificio.Edificio)
        MyBase.New(_progettoCorrente, folder_temp, _Edificio)
    End Sub
    ''' <summary>
    ''' Takes the project, temporary folder and building from ClGlobal as they stand when the object
    ''' is built, so later changes to those shared values do not reach this instance.
    ''' </summary>
    Public Sub New()
        Me.New(ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio)
    End Sub

    ''' <summary>
    ''' Without a building, the whole building is certified; otherwise InteroEdificio chooses
    ''' between the whole building and a single unit (UI).
    ''' </summary>
    Protected Overrides ReadOnly Property Cosa_CERTIFICAZIONE() As E_CERTIFICAZIONE
        Get
            If Edificio Is Nothing Then Return E_CERTIFICAZIONE.INTERO_EDIFICIO
            If Me.InteroEdificio Then Return E_CERTIFICAZIONE.INTERO_EDIFICIO
            Return E_CERTIFICAZIONE.UI
        End Get
    End Property


#Region " CARICA - STRUTTURE "

    ''' <summary>
    ''' Plant details of the actual state (Legge90_STATO_DI_FATTO), loaded only for Emilia-Romagna
    ''' projects and passed as the project side to CalcolaVerifica_EnEl.
    ''' </summary>
    Public Property DettagliImpianto As clSalvataggio_DettagliImpianto_2013
    ''' <summary>
    ''' Certification output of the Legge90 reference building, loaded only for Emilia-Romagna
    ''' projects; CalcolaVerifica_EtaU and CalcolaVerifica_EtaGn receive it as the reference.
    ''' </summary>
    Public Property RisultatiCertificazioneRIF As clCertificazione_OUTPUT
    ''' <summary>
    ''' Reference-building plant details; CalcolaVerifica_EnEl uses them to compute the limit side
    ''' of the photovoltaic element.
    ''' </summary>
    Public Property DettagliImpiantoRIF As clSalvataggio_DettagliImpianto_2013
    ''' <summary>
    ''' Reference output for Dlgs 199; CalcolaVerifica_Dlgs_199_EpiLimiteCorrettoFonteRinnovabile
    ''' derives its limit from it.
    ''' </summary>
    Public Property RisultatiCertificazioneDlgs199 As clCertificazione_OUTPUT


    Protected Overrides Sub Carica_Certificazione()
        ' With On Error Resume Next, a failing constructor or CaricaDaXML call moves on to the
        ' next statement. The step that writes the intervention type back at the end is therefore
        ' still reached. The properties may, however, keep old or partly loaded objects.
        On Error Resume Next

        ' Runs before the loads below, which copy the Torino, Trento, scenario and diagnosis flags
        ' and GUID_SCENARIO from RisultatiCertificazione.
        MyBase.Carica_Certificazione()


        If ProgettoCorrente.IsEmiliaRomagna Then
            ' Acts as a cache. The reference output is rebuilt only when it is missing or its
            ' certification or scenario GUID differs from the current one. Both plant-detail
            ' objects are reloaded under the same test, so they follow the GUIDs of
            ' RisultatiCertificazioneRIF. A second call for the same pair reuses everything
            ' already loaded.
            If RisultatiCertificazioneRIF Is Nothing OrElse RisultatiCertificazioneRIF.GUID_Certificazione <> Me.GUID_Certificazione OrElse RisultatiCertificazioneRIF.GUID_SCENARIO <> Me.GUID_Scenario Then
                Dim cosaStoCalcolando As E_COSA_CALCOLO = E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90
                ' The reference output takes the same calculation flags as the current results.
                ' Only the E_COSA_CALCOLO kind differs, so both sets describe the same scenario
                ' and diagnosis context.
                RisultatiCertificazioneRIF = New clCertificazione_OUTPUT("", Me.FolderTemp, Me.GUID_Certificazione, _
                                                                         RisultatiCertificazione.StoCalcolandoConComuneTORINO_Legge_192, _
                                                                         RisultatiCertificazione.StoCalcolandoConComuneTRENTO_Legge_192, _
                                                                         RisultatiCertificazione.StoCalcolando_SCENARIO, _
                                                                         RisultatiCertificazione.StoCalcolando_DIAGNOSI, _
                                                                         RisultatiCertificazione.GUID_SCENARIO, _
                                                                         cosaStoCalcolando, False)
                ' Fills the new reference object from its stored data; until this call it has only
                ' the constructor arguments.
                RisultatiCertificazioneRIF.CaricaDaXML()


                ' Both detail objects receive the same scenario flags, building and project. They
                ' differ only in E_COSA_CALCOLO: actual state here, reference building on the next
                ' pair.
                DettagliImpianto = New clSalvataggio_DettagliImpianto_2013(E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, RisultatiCertificazione.StoCalcolando_SCENARIO, RisultatiCertificazione.StoCalcolando_DIAGNOSI, RisultatiCertificazione.GUID_SCENARIO, Me.Edificio, ProgettoCorrente, FolderTemp, False)
                DettagliImpianto.CaricaDaXML()
                DettagliImpiantoRIF = New clSalvataggio_DettagliImpianto_2013(E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, RisultatiCertificazione.StoCalcolando_SCENARIO, RisultatiCertificazione.StoCalcolando_DIAGNOSI, RisultatiCertificazione.GUID_SCENARIO, Me.Edificio, ProgettoCorrente, FolderTemp, False)
                DettagliImpiantoRIF.CaricaDaXML()
            End If
        End If


        ' Becomes True only when TipoIntervento_Legge90 is overwritten below, so the value is
        ' written back at the end only in that case. The overwrite is skipped when CAM is being
        ' verified for an envelope or generator-replacement intervention. The same block appears
        ' in PreparaStrutturePerVerifica and CalcolaVerifiche, each with its own flag and
        ' write-back.
        Dim edificioEnergiaQuasiZero_restoresult As Boolean = False
        If ProgettoCorrente.EdificioEnergiaQuasiZero Then
            'ALLA LEGGE DEL 192 UGUAGLIO L'EDIFICIO ENERGIA QUASI ZERO PER NON DUPLICARE
            If ProgettoCorrente.StoVerificandoCAM AndAlso (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro OrElse _
                                                           ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE) Then
                'NON FACCIO NULLA PER ORA
            Else
                'SO DOVER CAMBIARE, MEMORIZZO CAMBIO
                ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                edificioEnergiaQuasiZero_restoresult = True
            End If
        End If

        ' Evaluated after the possible overwrite, so this test sees the changed intervention type.
        ' The Dlgs 199 reference uses the same GUID-based cache as the Emilia-Romagna reference
        ' above.
        If RICHIEDE_VERIFICA_Legge90_DLgs199 Then
            If RisultatiCertificazioneDlgs199 Is Nothing OrElse RisultatiCertificazioneDlgs199.GUID_Certificazione <> Me.GUID_Certificazione OrElse RisultatiCertificazioneDlgs199.GUID_SCENARIO <> Me.GUID_Scenario Then
                Dim cosaStoCalcolando As E_COSA_CALCOLO = E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                RisultatiCertificazioneDlgs199 = New clCertificazione_OUTPUT("", Me.FolderTemp, Me.GUID_Certificazione, _
                                                                         RisultatiCertificazione.StoCalcolandoConComuneTORINO_Legge_192, _
                                                                         RisultatiCertificazione.StoCalcolandoConComuneTRENTO_Legge_192, _
                                                                         RisultatiCertificazione.StoCalcolando_SCENARIO, _
                                                                         RisultatiCertificazione.StoCalcolando_DIAGNOSI, _
                                                                         RisultatiCertificazione.GUID_SCENARIO, _
                                                                         cosaStoCalcolando, False)
                ' Loads the Dlgs 199 reference values that the Dlgs 199 Epi limit is later
                ' computed from.
                RisultatiCertificazioneDlgs199.CaricaDaXML()
            End If
        End If


        ' The value written back is
        ' TipoIntervento_Legge90_NORMATIVA_NAEVLARIX_EdificioEnergiaQuasiZero. Because of On Error
        ' Resume Next, this line is still reached when a load above fails.
        If edificioEnergiaQuasiZero_restoresult Then
            ProgettoCorrente.TipoIntervento_Legge90 = TipoIntervento_Legge90_NORMATIVA_NAEVLARIX_EdificioEnergiaQuasiZero
        End If

    End Sub

    ''' <summary>
    ''' Wraps the base preparation in the same temporary change of intervention type, so the base
    ''' step runs as if the building were a new construction whenever the nearly-zero-energy rule
    ''' applies.
    ''' </summary>
    Protected Overrides Sub PreparaStrutturePerVerifica()
        On Error Resume Next

        ' Records whether the intervention type was overwritten, so that only an overwritten value
        ' is written back after the base call.
        Dim restoresult As Boolean = False
        If ProgettoCorrente.EdificioEnergiaQuasiZero Then
            'ALLA LEGGE DEL 192 UGUAGLIO L'EDIFICIO ENERGIA QUASI ZERO PER NON DUPLICARE
            If ProgettoCorrente.StoVerificandoCAM AndAlso (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro OrElse _
                                                           ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE) Then
                'NON FACCIO NULLA PER ORA
            Else
                'SO DOVER CAMBIARE, MEMORIZZO CAMBIO
                ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                restoresult = True
            End If
        End If

        ' Runs while TipoIntervento_Legge90 may hold
        ' NN_Nuova_costruzione_o_demolizione_e_ricostruzione, not the project's own choice.
        MyBase.PreparaStrutturePerVerifica()

        ' Because of On Error Resume Next, this write-back also runs when the base preparation
        ' fails.
        If restoresult Then
            ProgettoCorrente.TipoIntervento_Legge90 = TipoIntervento_Legge90_NORMATIVA_NAEVLARIX_EdificioEnergiaQuasiZero
        End If

    End Sub

#End Region

#Region " VERIFICHE "

    ''' <summary>
    ''' Replaced by a new container at the start of each CalcolaVerifiche run; it is Nothing before
    ''' the first run.
    ''' </summary>
    Private IstanzaVerifiche As clVerificheLegge90

    ''' <summary>
    ''' Returns the container of the latest run. A reference taken earlier keeps pointing to the
    ''' previous results after a new run.
    ''' </summary>
    Public ReadOnly Property VerificheLegge90 As clVerificheLegge90
        Get
            Return IstanzaVerifiche
        End Get
    End Property

    Protected Overrides Sub CalcolaVerifiche()
        On Error Resume Next

        ' A fresh container for each run, so stages skipped this time leave no results from a
        ' previous run; it carries the certification and scenario GUIDs of this run.
        Me.IstanzaVerifiche = New clVerificheLegge90
        Me.IstanzaVerifiche.GUID_Certificazione = GUID_Certificazione
        Me.IstanzaVerifiche.GUID_SCENARIO = GUID_Scenario

        ' The method makes 19 AvanzaStatus calls below. Each one runs before its stage's test, so
        ' progress advances even for stages that do not apply.
        Me.ResetStatus(19)


        ' The same temporary overwrite as in loading. Here the flag is also passed to
        ' CalcolaVerifica_HprimoT, and the write-back waits until every stage has run.
        Dim edificioEnergiaQuasiZero_restoresult As Boolean = False
        If ProgettoCorrente.EdificioEnergiaQuasiZero Then
            'ALLA LEGGE DEL 192 UGUAGLIO L'EDIFICIO ENERGIA QUASI ZERO PER NON DUPLICARE
            If ProgettoCorrente.StoVerificandoCAM AndAlso (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro OrElse _
                                                           ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE) Then
                'NON FACCIO NULLA PER ORA
            Else
                'SO DOVER CAMBIARE, MEMORIZZO CAMBIO
                ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                edificioEnergiaQuasiZero_restoresult = True
            End If
        End If

        'CONSENSATO SUPERFICIALE E INTERSTIZIALE
        AvanzaStatus(My.Resources.Condensa_superficiale_e_inters)
        ' Both condensation checks share one SQL CE connection to the current report database in
        ' FolderTemp. It is opened once and closed after the two checks. If opening fails, On
        ' Error Resume Next lets the checks run with whatever dbCE holds.
        If RICHIEDE_VERIFICA_Legge90_Condensa_Interstiziale_Superficiale Then

            Dim dbCE As SqlServerCe.SqlCeConnection = Nothing
            clHelperDBSqlCE.ApriConnessione(dbCE, Nome_dbRelazioneCorrente(FolderTemp), False)

            'superficiale
            IstanzaVerifiche.CondensaSuperficiale.VerificaRichiesta = True
            IstanzaVerifiche.CondensaSuperficiale.ElementiVerificati = CalcolaVerifica_CondensaSuperficiale(dbCE)

            'interstiziale
            IstanzaVerifiche.CondensaInterstiziale.VerificaRichiesta = True
            IstanzaVerifiche.CondensaInterstiziale.ElementiVerificati = CalcolaVerifica_CondensaInterstiziale(dbCE)

            clHelperDBSqlCE.ChiudiDB(dbCE)
            dbCE = Nothing

        End If


        'INERZIA TERMICA
        AvanzaStatus(My.Resources.Inerzia_termica)
        ' Required either by the Legge90 rule or, only while CAM is being verified, by the CAM
        ' inertia rule.
        If RICHIEDE_VERIFICA_Legge90_InerziaTermica(False) OrElse (ProgettoCorrente.StoVerificandoCAM AndAlso RICHIEDE_VERIFICA_CAM_InerziaTermica) Then
            IstanzaVerifiche.InerziaTermica.VerificaRichiesta = True
            IstanzaVerifiche.InerziaTermica.ElementiVerificati = CalcolaVerifica_InerziaTermica()
        End If


        'u
        AvanzaStatus(My.Resources.Trasmittanza_strutture0)
        If RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture Then
            ' The check is required when at least one list of structures to verify is non-empty:
            ' opaque walls, floors, roofs, ground structures, windows, or technical closures. With
            ' all lists empty, VerificaRichiesta is False, but the elements are still computed.
            Dim bool1 As Boolean = (Verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache.Count > 0) OrElse
                (Verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count > 0) OrElse
                (Verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count > 0) OrElse
                (Verifiche_STRUTTURE.VerificaU_StruttureVersoTerreno.Count > 0) OrElse
                (Verifiche_STRUTTURE.VerificaU_Serramenti.Count > 0)
            Dim bool2 As Boolean = (Verifiche_STRUTTURE.VerificaU_Strutture_ChiusureTecniche.Count > 0)
            IstanzaVerifiche.TrasmittanzaStrutture.VerificaRichiesta = (bool1 OrElse bool2)
            IstanzaVerifiche.TrasmittanzaStrutture.ElementiVerificati = CalcolaVerifica_TrasmittanzaMedia()
        End If

        'u partizioni interne
        AvanzaStatus(My.Resources.Trasmittanza_partizioni_intern0)
        If RICHIEDE_VERIFICA_Legge90_Trasmittanza_PartizioniInterne Then
            ' Climate-zone indices 0 and 1 never require the partition check, and neither does
            ' classification E_1_1. For example, index 3 with another classification and two
            ' partitions to verify gives True. The elements are computed in every case.
            Select Case ProgettoCorrente.istanzaComune.ZonaClimatica_INDICE
                Case 0, 1
                    IstanzaVerifiche.TrasmittanzaPartizioni.VerificaRichiesta = False
                Case Else
                    If ProgettoCorrente.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1 Then
                        IstanzaVerifiche.TrasmittanzaPartizioni.VerificaRichiesta = False
                    Else
                        IstanzaVerifiche.TrasmittanzaPartizioni.VerificaRichiesta = (Verifiche_STRUTTURE.VerificaU_Partizioni_Interne.Count > 0)
                    End If
            End Select
            IstanzaVerifiche.TrasmittanzaPartizioni.ElementiVerificati = CalcolaVerifica_TrasmittanzaPartizioni()
        End If


        'H'T
        AvanzaStatus("H'T")
        If RICHIEDE_VERIFICA_Legge90_HprimoT Then
            IstanzaVerifiche.HprimoT.VerificaRichiesta = True
            ' The flag tells the H'T calculation whether the intervention type has been
            ' overwritten for this run.
            IstanzaVerifiche.HprimoT.ElementiVerificati = CalcolaVerifica_HprimoT(edificioEnergiaQuasiZero_restoresult)
        End If

        'ASolEst / ASupUtile (area solare estiva equivalente)
        AvanzaStatus(My.Resources.Area_solare_estiva_equivalente)
        If RICHIEDE_VERIFICA_Legge90_ASolEst_ASupUtile Then
            IstanzaVerifiche.ASolEst.VerificaRichiesta = True
            ' Called with False; the same helper exists for other callers that pass True.
            IstanzaVerifiche.ASolEst.ElementiVerificati = CalcolaVerifica_ASolEst_ASupUtile(False)
        End If


        'sh*ggl / ggl
        AvanzaStatus(My.Resources.Fattore_di_trasmissione_solare0)
        If RICHIEDE_VERIFICA_Legge90_Finestre_ggl_sh Then
            ' Computed before the flag is set, because the requirement comes from the result: the
            ' check is required only if at least one window element comes back.
            IstanzaVerifiche.TrasmissioneSolare.ElementiVerificati = CalcolaVerifica_Finestre_ggl_sh()
            IstanzaVerifiche.TrasmissioneSolare.VerificaRichiesta = (IstanzaVerifiche.TrasmissioneSolare.ElementiVerificati.Count > 0)
        End If


        'EPHnd, EPCnd, EPgl,tot
        AvanzaStatus("Ep")
        If RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT Then
            IstanzaVerifiche.Ep.VerificaRichiesta = True
            ' False asks for all three elements (EPH,nd, EPC,nd and EPgl,tot); the Milano stage
            ' asks for the global one only.
            IstanzaVerifiche.Ep.ElementiVerificati = CalcolaVerifica_Ep(False)
        End If

        'RENDIMENTO IMPIANTI
        AvanzaStatus(My.Resources.Efficienza_del_generatore_di_c2)
        If RICHIEDE_VERIFICA_Legge90_RendimentiImpianti Then

            ' When unit results exist, each unit gets its own clVerificaRendimentiImpianti in
            ' RendimentoImpiantoUI, limited to that unit's centrals. Otherwise a single entry is
            ' filled in RendimentoImpianto using guidCentrale.
            If RisultatiCertificazioneUI IsNot Nothing AndAlso RisultatiCertificazioneUI.Count > 0 Then
                'VERIFICHE RISULTATI MULTIPLI
                IstanzaVerifiche.RendimentoImpiantoUI = New List(Of clVerificaRendimentiImpianti)
                For Each ris As clCertificazione_OUTPUT In RisultatiCertificazioneUI
                    Dim collezioneCentraleTermica As cl_CollezioneCentraleTermica = GetCentraliUI(ris.GUID_Certificazione, guidCentrale)
                    Dim rendimentoImpPRO As New clVerificaRendimentiImpianti
                    ' The unit's GUID is stored in Tag, so each entry in the list can be matched
                    ' to the unit it belongs to.
                    rendimentoImpPRO.Tag = ris.GUID_Certificazione
                    rendimentoImpPRO.VerificaRichiesta = True

                    rendimentoImpPRO.EfficienzaPdc = New clVerifica
                    rendimentoImpPRO.EfficienzaPdc.VerificaRichiesta = True
                    ' Heat-pump heating efficiency is computed first. Cooling EER elements are
                    ' appended to the same list only when the building has a cooling system.
                    rendimentoImpPRO.EfficienzaPdc.ElementiVerificati = CalcolaVerifica_COP_GUE_PompeCaloreH(collezioneCentraleTermica, SoloGeneratoriOggettoIntervento, False)
                    If ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                        rendimentoImpPRO.EfficienzaPdc.ElementiVerificati.AddRange(CalcolaVerifica_EER_PompeCaloreC(collezioneCentraleTermica, SoloGeneratoriOggettoIntervento))
                    End If
                    ' A sub-check that produced no elements is marked as not required, so it does
                    ' not count as a failure.
                    If rendimentoImpPRO.EfficienzaPdc.NrVerifiche = 0 Then
                        rendimentoImpPRO.EfficienzaPdc.VerificaRichiesta = False
                    End If

                    rendimentoImpPRO.RendimentoCaldaia = New clVerifica
                    rendimentoImpPRO.RendimentoCaldaia.VerificaRichiesta = True
                    rendimentoImpPRO.RendimentoCaldaia.ElementiVerificati = CalcolaVerifica_Caldaie_Eta100(collezioneCentraleTermica, SoloGeneratoriOggettoIntervento, False)
                    If rendimentoImpPRO.RendimentoCaldaia.NrVerifiche = 0 Then
                        rendimentoImpPRO.RendimentoCaldaia.VerificaRichiesta = False
                    End If

                    ' Becomes True when a required heat-pump or boiler sub-check is not verified.
                    ' Only then is the Eta sub-check required. Example: a required boiler check
                    ' with Verificata False gives True. When both pass, or neither is required,
                    ' Eta is still computed but not required.
                    Dim bool_VerificheOK As Boolean = False
                    If rendimentoImpPRO.EfficienzaPdc.VerificaRichiesta Then
                        If Not rendimentoImpPRO.EfficienzaPdc.Verificata Then bool_VerificheOK = True
                    End If
                    If rendimentoImpPRO.RendimentoCaldaia.VerificaRichiesta Then
                        If Not rendimentoImpPRO.RendimentoCaldaia.Verificata Then bool_VerificheOK = True
                    End If

                    rendimentoImpPRO.Eta = New clVerifica
                    rendimentoImpPRO.Eta.VerificaRichiesta = bool_VerificheOK
                    ' True selects the centrals of this unit by the GUID of ris inside
                    ' CalcolaVerifica_Eta.
                    rendimentoImpPRO.Eta.ElementiVerificati = CalcolaVerifica_Eta(ris, True)
                    If rendimentoImpPRO.Eta.NrVerifiche = 0 Then
                        rendimentoImpPRO.Eta.VerificaRichiesta = False
                    End If

                    ' An entry with no verifications at all is marked as not required as a whole.
                    If rendimentoImpPRO.NrVerifiche = 0 Then rendimentoImpPRO.VerificaRichiesta = False

                    IstanzaVerifiche.RendimentoImpiantoUI.Add(rendimentoImpPRO)

                Next

            Else
                'VERIFICHE RISULTATO PRO SINGOLO
                IstanzaVerifiche.RendimentoImpianto.Tag = Me.GUID_Certificazione
                ' The single-result path mirrors the per-unit loop. It uses the overloads that
                ' take guidCentrale directly instead of a unit's collection of centrals.
                IstanzaVerifiche.RendimentoImpianto.VerificaRichiesta = True

                IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc = New clVerifica
                IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.VerificaRichiesta = True
                IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.ElementiVerificati = CalcolaVerifica_COP_GUE_PompeCaloreH(guidCentrale, False)
                If ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                    IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.ElementiVerificati.AddRange(CalcolaVerifica_EER_PompeCaloreC(guidCentrale))
                End If
                If IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.NrVerifiche = 0 Then
                    IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.VerificaRichiesta = False
                End If

                IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia = New clVerifica
                IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.VerificaRichiesta = True
                IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.ElementiVerificati = CalcolaVerifica_Caldaie_Eta100(guidCentrale, False)
                If IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.NrVerifiche = 0 Then
                    IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.VerificaRichiesta = False
                End If


                Dim bool_VerificheOK As Boolean = False
                If IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.VerificaRichiesta Then
                    If Not IstanzaVerifiche.RendimentoImpianto.EfficienzaPdc.Verificata Then bool_VerificheOK = True
                End If
                If IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.VerificaRichiesta Then
                    If Not IstanzaVerifiche.RendimentoImpianto.RendimentoCaldaia.Verificata Then bool_VerificheOK = True
                End If

                IstanzaVerifiche.RendimentoImpianto.Eta = New clVerifica
                IstanzaVerifiche.RendimentoImpianto.Eta.VerificaRichiesta = bool_VerificheOK
                ' False makes CalcolaVerifica_Eta use every central returned by GetCentrali rather
                ' than one unit's.
                IstanzaVerifiche.RendimentoImpianto.Eta.ElementiVerificati = CalcolaVerifica_Eta(RisultatiCertificazione, False)
                If IstanzaVerifiche.RendimentoImpianto.Eta.NrVerifiche = 0 Then
                    IstanzaVerifiche.RendimentoImpianto.Eta.VerificaRichiesta = False
                End If


                If IstanzaVerifiche.RendimentoImpianto.NrVerifiche = 0 Then IstanzaVerifiche.RendimentoImpianto.VerificaRichiesta = False
            End If


        End If


        AvanzaStatus("Eta")
        ' The Eta stage runs only when the plant-efficiency stage did not, because that stage
        ' already includes Eta within each RendimentoImpianto entry.
        If RICHIEDE_VERIFICA_Legge90_RendimentiImpianti = False AndAlso RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC Then
            If RisultatiCertificazioneUI IsNot Nothing AndAlso RisultatiCertificazioneUI.Count > 0 Then
                IstanzaVerifiche.EtaUI = New List(Of clVerifica)
                For Each ris As clCertificazione_OUTPUT In RisultatiCertificazioneUI
                    Dim etaUI As New clVerifica
                    etaUI.VerificaRichiesta = True
                    ' Each unit's Eta check stays required only if it produced at least one
                    ' element.
                    etaUI.ElementiVerificati = CalcolaVerifica_Eta(ris, True)
                    If etaUI.NrVerifiche = 0 Then
                        etaUI.VerificaRichiesta = False
                    End If

                    IstanzaVerifiche.EtaUI.Add(etaUI)
                Next
            Else
                IstanzaVerifiche.Eta.VerificaRichiesta = True
                IstanzaVerifiche.Eta.ElementiVerificati = CalcolaVerifica_Eta(RisultatiCertificazione, False)
            End If
        End If

        'CIP CAM
        AvanzaStatus("Cip")
        ' The CIP check is filled only when the CAM rule asks for it.
        If RICHIEDE_VERIFICA_Cip_CAM Then
            IstanzaVerifiche.Cip.VerificaRichiesta = True
            IstanzaVerifiche.Cip.ElementiVerificati = CalcolaVerifica_Cip()
        End If

        'MUFFA
        AvanzaStatus("Muffa")
        If RICHIEDE_VERIFICA_Legge90_Muffa Then
            IstanzaVerifiche.Muffa.VerificaRichiesta = True
            IstanzaVerifiche.Muffa.ElementiVerificati = CalcolaVerifica_Muffa()
        End If


        'Dlgs 28 2011
        AvanzaStatus("Dlgs28")
        ' With district heating for heating and hot water (usoTeleriscaldamentoHW), the QrW and
        ' QrGL coverage checks are skipped. The photovoltaic-power check is always added. The Epi
        ' check depends on Qrgl, the effective PV power and PHVsLorda.
        If RICHIEDE_VERIFICA_Legge90_DLgs28 Then

            If usoTeleriscaldamentoHW = False Then
                ' Hot-water coverage is required only when the building has a hot-water system;
                ' the element is added either way.
                IstanzaVerifiche.Dlgs_28_QrW.VerificaRichiesta = (ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False)
                IstanzaVerifiche.Dlgs_28_QrW.ElementiVerificati.Add(CalcolaVerifica_Dlgs_28_QrW())

                IstanzaVerifiche.Dlgs_28_QrGL.VerificaRichiesta = True
                IstanzaVerifiche.Dlgs_28_QrGL.ElementiVerificati.Add(CalcolaVerifica_Dlgs_28_QrGL())
            End If

            IstanzaVerifiche.Dlgs_28_Phv.VerificaRichiesta = True
            IstanzaVerifiche.Dlgs_28_Phv.ElementiVerificati.Add(CalcolaVerifica_Dlgs_28_potenzaPhv())

            If RICHIEDE_VERIFICA_Legge90_DLgs28_EpiLimiteCorrettoFonteRinnovabile(usoTeleriscaldamentoHW, RisultatiCertificazione.Qrgl, PHVpotenzaEffettiva, PHVsLorda) Then
                IstanzaVerifiche.Dlgs_28_Epi.VerificaRichiesta = True
                IstanzaVerifiche.Dlgs_28_Epi.ElementiVerificati.Add(CalcolaVerifica_Dlgs_28_EpiLimiteCorrettoFonteRinnovabile())
            End If
        Else

            ' When the full Dlgs 28 check does not apply, the hot-water coverage check can still
            ' be required on its own.
            If RICHIEDE_VERIFICA_Legge90_DLgs28_QrW Then
                If usoTeleriscaldamentoHW = False Then
                    IstanzaVerifiche.Dlgs_28_QrW.VerificaRichiesta = (ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False)
                    IstanzaVerifiche.Dlgs_28_QrW.ElementiVerificati.Add(CalcolaVerifica_Dlgs_28_QrW())
                End If
            End If


        End If

        'Dlgs 199 2021
        AvanzaStatus("Dlgs 199")
        ' Same layout as Dlgs 28, with Dlgs 199 limits. The Epi test here also receives the
        ' certification GUID.
        If RICHIEDE_VERIFICA_Legge90_DLgs199 Then

            If usoTeleriscaldamentoHW = False Then
                IstanzaVerifiche.Dlgs_199_QrW.VerificaRichiesta = (ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False)
                IstanzaVerifiche.Dlgs_199_QrW.ElementiVerificati.Add(CalcolaVerifica_Dlgs_199_QrW())

                IstanzaVerifiche.Dlgs_199_QrGL.VerificaRichiesta = True
                IstanzaVerifiche.Dlgs_199_QrGL.ElementiVerificati.Add(CalcolaVerifica_Dlgs_199_QrGL())
            End If

            IstanzaVerifiche.Dlgs_199_Phv.VerificaRichiesta = True
            IstanzaVerifiche.Dlgs_199_Phv.ElementiVerificati.Add(CalcolaVerifica_Dlgs_199_potenzaPhv())

            If RICHIEDE_VERIFICA_Legge90_DLgs199_EpiLimiteCorrettoFonteRinnovabile(usoTeleriscaldamentoHW, RisultatiCertificazione.Qrgl, PHVpotenzaEffettiva, PHVsLorda, GUID_Certificazione) Then
                IstanzaVerifiche.Dlgs_199_Epi.VerificaRichiesta = True
                IstanzaVerifiche.Dlgs_199_Epi.ElementiVerificati.Add(CalcolaVerifica_Dlgs_199_EpiLimiteCorrettoFonteRinnovabile())
            End If
        Else
            If RICHIEDE_VERIFICA_Legge90_DLgs199_QrW Then
                If usoTeleriscaldamentoHW = False Then
                    IstanzaVerifiche.Dlgs_199_QrW.VerificaRichiesta = (ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False)
                    IstanzaVerifiche.Dlgs_199_QrW.ElementiVerificati.Add(CalcolaVerifica_Dlgs_199_QrW())
                End If
            End If
        End If


        'DGP 162
        AvanzaStatus("DGP 162")
        ' Filled from the Trento part of the results.
        If RICHIEDE_VERIFICA_Legge90_DGP162 Then
            IstanzaVerifiche.DGP_162.VerificaRichiesta = True
            IstanzaVerifiche.DGP_162.ElementiVerificati = CalcolaVerifica_DGP_162()
        End If

        'MILANO
        AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)
        ' Inside the Milano stage, the sun-delay (sfasamento) and attenuation checks are always
        ' required. Transmittance depends on the Milano lists, and EP only on the intervention
        ' type.
        If RICHIEDE_VERIFICA_RegolamentoEdilizio_Milano Then

            'EP
            If (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione _
                    OrElse ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente _
                    OrElse ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione _
                    OrElse ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_importante_Ampliamento _
                    OrElse ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello) _
                    OrElse ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro Then

                IstanzaVerifiche.Milano_Ep.VerificaRichiesta = True
                ' True keeps only the EPgl,tot element, so Milano_Ep holds the global check alone.
                IstanzaVerifiche.Milano_Ep.ElementiVerificati = CalcolaVerifica_Ep(True)
            End If

            'trasmittanza
            Dim bool_marzo2017 As Boolean = (Verifiche_MILANO.VerificaU_Strutture_Verticali_Opache.Count > 0) OrElse
                                    (Verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count > 0) OrElse
                                    (Verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count > 0) OrElse
                                    (Verifiche_MILANO.VerificaU_Serramenti.Count > 0)


            IstanzaVerifiche.Milano_Trasmittanza.VerificaRichiesta = bool_marzo2017
            IstanzaVerifiche.Milano_Trasmittanza.ElementiVerificati = CalcolaVerifica_TrasmittanzaMilano()


            'sfasamento
            IstanzaVerifiche.Milano_Sfasamento.VerificaRichiesta = True
            IstanzaVerifiche.Milano_Sfasamento.ElementiVerificati = CalcolaVerifica_SfasamentoMilano()

            'attenuazione
            IstanzaVerifiche.Milano_Attenuazione.VerificaRichiesta = True
            IstanzaVerifiche.Milano_Attenuazione.ElementiVerificati = CalcolaVerifica_AttenuazioneMilano()
        End If


        AvanzaStatus("Emilia Romagna")
        ' Both Emilia-Romagna checks are first marked as required and then switched off when they
        ' produce no elements. They rely on the reference results loaded in Carica_Certificazione.
        If RICHIEDE_VERIFICA_Legge90_Efficienza_nu_ngn Then
            IstanzaVerifiche.Emilia_EtaU.VerificaRichiesta = True
            IstanzaVerifiche.Emilia_EtaU.ElementiVerificati = CalcolaVerifica_EtaU()
            IstanzaVerifiche.Emilia_EtaGn.VerificaRichiesta = True
            IstanzaVerifiche.Emilia_EtaGn.ElementiVerificati = CalcolaVerifica_EtaGn()
            If IstanzaVerifiche.Emilia_EtaU.NrVerifiche = 0 Then
                IstanzaVerifiche.Emilia_EtaU.VerificaRichiesta = False
            End If
            If IstanzaVerifiche.Emilia_EtaGn.NrVerifiche = 0 Then
                IstanzaVerifiche.Emilia_EtaGn.VerificaRichiesta = False
            End If
        End If


        'trasmittanza 2019 per PIEMONTE
        AvanzaStatus("Piemonte")
        ' The Piemonte checks run only when the municipality's region is PIEMONTE, whatever the
        ' other flags say.
        If ProgettoCorrente.istanzaComune.IDRegione = Termolog.Archivi.Elementi.Comune.E_ID_REGIONE.PIEMONTE Then
            If RICHIEDE_VERIFICA_Piemonte_Trasmittanza_Strutture Then
                Dim bool_piemonte As Boolean = (Verifiche_STRUTTURE.VerificaU_Strutture_Verticali_Opache.Count > 0) OrElse
                    (Verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count > 0) OrElse
                    (Verifiche_STRUTTURE.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count > 0) OrElse
                    (Verifiche_STRUTTURE.VerificaU_StruttureVersoTerreno.Count > 0) OrElse
                    (Verifiche_STRUTTURE.VerificaU_Serramenti.Count > 0)
                Dim bool2 As Boolean = (Verifiche_STRUTTURE.VerificaU_Strutture_ChiusureTecniche.Count > 0)

                IstanzaVerifiche.Piemonte_Trasmittanza.VerificaRichiesta = (bool_piemonte OrElse bool2)
                ' Uses the same structure lists and requirement rule as the general transmittance
                ' check, with the Piemonte calculation of the mean.
                IstanzaVerifiche.Piemonte_Trasmittanza.ElementiVerificati = CalcolaVerifica_TrasmittanzaMediaPiemonte(Verifiche_STRUTTURE)
            End If
            If RICHIEDE_VERIFICA_Legge90_CopertureZNR Then
                IstanzaVerifiche.Piemonte_Copertura.VerificaRichiesta = True
                IstanzaVerifiche.Piemonte_Copertura.ElementiVerificati = CalcolaVerifica_CoperturaPiemonte(Verifiche_STRUTTURE)
                ' The requirement is recomputed from the result: the roof check stays required
                ' only if at least one element came back.
                IstanzaVerifiche.Piemonte_Copertura.VerificaRichiesta = (IstanzaVerifiche.Piemonte_Copertura.ElementiVerificati.Count > 0)
            End If
        End If

        'lettura dati e serializzazione
        AvanzaStatus(My.Resources.Salvataggio_dati)
        ' CAM runs are not serialized here; their results stay available through VerificheLegge90.
        If ProgettoCorrente.StoVerificandoCAM = False Then
            IstanzaVerifiche.Serialize(Me.GUID_Certificazione, Me.GUID_Scenario)
        End If

        ' Written back only after serialization and every stage, so all stages see the overwritten
        ' intervention type.
        If edificioEnergiaQuasiZero_restoresult Then
            ProgettoCorrente.TipoIntervento_Legge90 = TipoIntervento_Legge90_NORMATIVA_NAEVLARIX_EdificioEnergiaQuasiZero
        End If


    End Sub

    'Calcola verifica Ep
    Private Function CalcolaVerifica_Ep(ByVal soloGlobale As Boolean) As List(Of clElementoVerificato)
        ' Each element passes when Valore <= Limite. With Double values, a NaN on either side
        ' makes that test False, and VerificaOK comes from NotNaN. Example: Ep_gl_tot 45.2 against
        ' a limit of 50 is verified.
        On Error Resume Next

        Dim toReturn As New List(Of clElementoVerificato)

        'EPH,nd
        Dim verifica As clElementoVerificato
        ' EPH,nd and EPC,nd are added only when soloGlobale is False, in that order, before the
        ' global element.
        If soloGlobale = False Then
            verifica = New clElementoVerificato
            verifica.Tag = E_SERVIZIO.H
            verifica.Nome = "EPH,nd"
            verifica.Descrizione = "EPH,nd"
            verifica.Valore = RisultatiCertificazione.Ep_invol_H
            verifica.Limite = RisultatiCertificazione.Ep_invol_H_limite_PRO
            verifica.Um = "kWh/m²a"
            verifica.Verificato = (verifica.Valore <= verifica.Limite)
            verifica.VerificaOK = verifica.NotNaN
            toReturn.Add(verifica)
        End If

        'EPC,nd
        If soloGlobale = False Then
            verifica = New clElementoVerificato
            verifica.Tag = E_SERVIZIO.C
            verifica.Nome = "EPC,nd"
            verifica.Descrizione = "EPC,nd"
            verifica.Valore = RisultatiCertificazione.Ep_invol_C
            verifica.Limite = RisultatiCertificazione.Ep_invol_C_limite_PRO
            verifica.Um = "kWh/m²a"
            verifica.Verificato = verifica.Valore <= verifica.Limite
            verifica.VerificaOK = verifica.NotNaN
            toReturn.Add(verifica)
        End If

        'EPgl,tot
        verifica = New clElementoVerificato
        ' Tag -1 marks the global element, which belongs to no single E_SERVIZIO.
        verifica.Tag = -1
        verifica.Nome = "EPgl,tot"
        verifica.Descrizione = "EPgl,tot"
        verifica.Valore = RisultatiCertificazione.Ep_gl_tot
        verifica.Limite = RisultatiCertificazione.Ep_gl_Limite_tot_PRO
        verifica.Um = "kWh/m²a"
        verifica.Verificato = (verifica.Valore <= verifica.Limite)
        verifica.VerificaOK = verifica.NotNaN
        toReturn.Add(verifica)
        verifica = Nothing

        Return toReturn

    End Function

    'Calcola etai: i che può essere h, w oppure c
    Private Overloads Function CalcolaVerifica_Eta(ByVal risultati As clCertificazione_OUTPUT, ByVal checkCT As Boolean) As List(Of clElementoVerificato)
        ' The h, w and c flags choose which services (heating, hot water, cooling) get an Eta
        ' element.
        Dim h_restoresult As Boolean
        Dim w_restoresult As Boolean
        Dim c_restoresult As Boolean
        On Error Resume Next

        'SOLO PER LA SOSTITUZIONE GENERATORE DEVE ESSERE DA VERIFICARE SE L'IMPIANTO SERVE GENERATORI IN PIù
        Dim verificaGeneratori As Boolean = ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore _
            OrElse (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE AndAlso ProgettoCorrente.boolSostituzione_Generatore = True) _
            OrElse (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro AndAlso ProgettoCorrente.boolSostituzione_Generatore = True)

        'qualora l'impianto sia presente più di una volta
        If verificaGeneratori Then
            Dim collezioneCentraleTermica As cl_CollezioneCentraleTermica
            ' checkCT selects the unit's centrals by the GUID of risultati.
            If checkCT Then collezioneCentraleTermica = GetCentraliUI(risultati.GUID_Certificazione, guidCentrale) _
            Else collezioneCentraleTermica = GetCentrali(guidCentrale)
            ' Example: a boiler in the intervention serving H and W, plus a chiller outside it
            ' serving C, with SoloGeneratoriOggettoIntervento True. H and W are set and C stays
            ' False.
            For Each ct As cl_CentraleTermica In collezioneCentraleTermica
                For Each gen As clGeneratoreBase_XML In ct.generatori_XML
                    If gen.OggettoIntervento = False Then
                        If SoloGeneratoriOggettoIntervento Then Continue For
                    End If
                    If gen.Serve_H Then h_restoresult = True
                    If gen.Serve_W Then w_restoresult = True
                    If gen.Serve_C Then c_restoresult = True
                Next
            Next
        Else
            h_restoresult = True
            w_restoresult = True
            c_restoresult = True
        End If


        ' Without results, no service is checked and the list comes back empty.
        If risultati Is Nothing Then
            h_restoresult = False
            w_restoresult = False
            c_restoresult = False
        End If


        Dim toReturn As New List(Of clElementoVerificato)

        If h_restoresult Then toReturn.Add(MyBase.CalcolaVerifica_Eta(E_SERVIZIO.H, risultati))

        If w_restoresult Then

            ' Hot water is checked only when the building has a hot-water system and Ep_invol_W is
            ' non-zero.
            If Not ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
                If risultati.Ep_invol_W <> 0 Then
                    toReturn.Add(MyBase.CalcolaVerifica_Eta(E_SERVIZIO.W, risultati))
                End If
            End If
        End If

        'condizionatore
        If c_restoresult Then
            If ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                ' Cooling is checked when the building has a cooling system and either cooling
                ' value is non-zero.
                If risultati.Ep_invol_C <> 0 OrElse risultati.Ep_invol_C_PRO_EFF <> 0 Then
                    toReturn.Add(MyBase.CalcolaVerifica_Eta(E_SERVIZIO.C, risultati))
                End If
            End If
        End If

        Return toReturn

    End Function

    'Calcola QrW
    Private Function CalcolaVerifica_Dlgs_28_QrW() As clElementoVerificato
        ' Valore is read only when results exist. The element passes when the coverage is at or
        ' above the minimum; for example, 55 against 50 passes. VerificaOK is set True whatever
        ' Valore holds.
        On Error Resume Next

        Dim verifica As New clElementoVerificato

        verifica.Descrizione = My.Resources.Copertura_percentuale ' "Copertura percentuale"
        verifica.Nome = verifica.Descrizione


        If RisultatiCertificazione IsNot Nothing Then verifica.Valore = RisultatiCertificazione.QrW


        verifica.Limite = LIMITE_Legge90_QrW_Minima
        verifica.Um = "%"

        verifica.Verificato = CBool(verifica.Valore >= verifica.Limite)
        verifica.VerificaOK = True

        Return verifica
    End Function


    'Calcola QrW
    Private Function CalcolaVerifica_Dlgs_199_QrW() As clElementoVerificato
        ' Same QrW value as the Dlgs 28 check, judged against the Dlgs 199 minimum; VerificaOK is
        ' again set True.
        On Error Resume Next

        Dim verifica As New clElementoVerificato

        verifica.Descrizione = My.Resources.Copertura_percentuale ' "Copertura percentuale"
        verifica.Nome = verifica.Descrizione


        If RisultatiCertificazione IsNot Nothing Then verifica.Valore = RisultatiCertificazione.QrW


        verifica.Limite = LIMITE_DLgs199_QrW_Minima
        verifica.Um = "%"

        verifica.Verificato = CBool(verifica.Valore >= verifica.Limite)
        verifica.VerificaOK = True

        Return verifica
    End Function


    'Calcola QrGL
    Private Function CalcolaVerifica_Dlgs_28_QrGL() As clElementoVerificato
        ' Total coverage Qrgl against the Dlgs 28 minimum. Unlike the QrW checks, VerificaOK
        ' follows NotNaN.
        On Error Resume Next

        Dim verifica As New clElementoVerificato

        verifica.Descrizione = My.Resources.Copertura_percentuale ' "Copertura percentuale"
        verifica.Nome = verifica.Descrizione


        If RisultatiCertificazione IsNot Nothing Then verifica.Valore = RisultatiCertificazione.Qrgl


        verifica.Limite = LIMITE_Legge90_QrGL_Minima
        verifica.Um = "%"

        verifica.Verificato = CBool(verifica.Valore >= verifica.Limite)
        verifica.VerificaOK = verifica.NotNaN

        Return verifica
    End Function


    'Calcola QrGL
    Private Function CalcolaVerifica_Dlgs_199_QrGL() As clElementoVerificato
        ' The same Qrgl value against the Dlgs 199 minimum, with VerificaOK from NotNaN.
        On Error Resume Next

        Dim verifica As New clElementoVerificato

        verifica.Descrizione = My.Resources.Copertura_percentuale ' "Copertura percentuale"
        verifica.Nome = verifica.Descrizione


        If RisultatiCertificazione IsNot Nothing Then verifica.Valore = RisultatiCertificazione.Qrgl


        verifica.Limite = LIMITE_DLgs199_QrGL_Minima
        verifica.Um = "%"

        verifica.Verificato = CBool(verifica.Valore >= verifica.Limite)
        verifica.VerificaOK = verifica.NotNaN

        Return verifica
    End Function


    'EP - EPI Dlgs 28 2011
    Private Function CalcolaVerifica_Dlgs_28_EpiLimiteCorrettoFonteRinnovabile() As clElementoVerificato
        On Error Resume Next

        ' The PRO global limit is the starting point.
        ' LIMITE_Legge90_DLgs28_EpLimiteCorrettoFonteRinnovabile adjusts it using Qrgl, the
        ' effective PV power and PHVsLorda, and Ep_gl_tot must stay at or below the result.
        Dim ep_lim_coretto As Double = RisultatiCertificazione.Ep_gl_Limite_tot_PRO

        Dim limite_dlgs28epi As Double = LIMITE_Legge90_DLgs28_EpLimiteCorrettoFonteRinnovabile(RisultatiCertificazione.Qrgl, PHVpotenzaEffettiva, PHVsLorda, ep_lim_coretto)

        Dim verifica As New clElementoVerificato
        verifica.Descrizione = My.Resources.Prestazione_globale ' "Prestazione globale"
        verifica.Nome = verifica.Descrizione

        If RisultatiCertificazione IsNot Nothing Then verifica.Valore = RisultatiCertificazione.Ep_gl_tot

        verifica.Limite = limite_dlgs28epi
        verifica.Um = "kWh/m²a"


        verifica.Verificato = CBool(verifica.Valore <= verifica.Limite)
        verifica.VerificaOK = verifica.NotNaN

        Return verifica
    End Function

    'Eph + Epc + Epw 2013 - EPI Dlgs 199 2021
    Private Function CalcolaVerifica_Dlgs_199_EpiLimiteCorrettoFonteRinnovabile() As clElementoVerificato
        On Error Resume Next

        Dim verifica As New clElementoVerificato
        verifica.Descrizione = My.Resources.Prestazione_globale ' "Prestazione globale"
        verifica.Nome = verifica.Descrizione

        ' The value is the sum of the non-renewable H, W and C parts. For example, 40 + 12 + 8 =
        ' 60 against a limit of 65 passes. The limit comes from the Dlgs 199 reference output
        ' loaded in Carica_Certificazione.
        If RisultatiCertificazione IsNot Nothing Then verifica.Valore = RisultatiCertificazione.Ep_H_nren _
            + RisultatiCertificazione.Ep_W_nren _
            + RisultatiCertificazione.Ep_C_nren

        verifica.Limite = LIMITE_Legge90_DLgs199_EpLimiteCorrettoFonteRinnovabile(RisultatiCertificazioneDlgs199)
        verifica.Um = "kWh/m²a"

        verifica.Verificato = CBool(verifica.Valore <= verifica.Limite)
        verifica.VerificaOK = verifica.NotNaN

        Return verifica
    End Function

    'DGP 162
    Private Function CalcolaVerifica_DGP_162() As List(Of clElementoVerificatoDoppio)
        On Error Resume Next

        Dim toReturn As New List(Of clElementoVerificatoDoppio)

        Dim verifica As New clElementoVerificatoDoppio
        verifica.Descrizione = "Epclasse"
        verifica.Nome = verifica.Descrizione


        ' The unit is kWh/m²a for residential buildings and kWh/m³a otherwise, and the limit
        ' follows the same Residenziale flag.
        If RisultatiCertificazione IsNot Nothing Then
            verifica.Valore = RisultatiCertificazione.Certificazione_Legge90_TRENTO.EPClasseCorretto
            verifica.Limite = LIMITE_Legge90_DGP162_EPclasse(RisultatiCertificazione.Certificazione_Legge90_TRENTO.Residenziale)
            verifica.Um = IIf(RisultatiCertificazione.Certificazione_Legge90_TRENTO.Residenziale, "kWh/m²a", "kWh/m³a")
        End If

        ' A strict test: a value equal to the limit fails, unlike the <= tests of the Ep checks.
        verifica.Verificato = CBool(verifica.Valore < verifica.Limite)
        verifica.VerificaOK = verifica.NotNaN
        toReturn.Add(verifica)

        If RisultatiCertificazione IsNot Nothing Then
            ' The blower-door element is added only when the test is mandatory; otherwise the list
            ' holds only the Epclasse element.
            If RisultatiCertificazione.Certificazione_Legge90_TRENTO.BlowerTest_Obbligatorio Then
                verifica = New clElementoVerificatoDoppio
                verifica.Descrizione = "n50 Blower-door test"
                verifica.Nome = verifica.Descrizione

                verifica.Valore = RisultatiCertificazione.Certificazione_Legge90_TRENTO.N50_BlowerTest
                verifica.Limite = clCertificazione_Immagini_Legge90_Trento.Get_N50_max(RisultatiCertificazione.Certificazione_Legge90_TRENTO.Anno, RisultatiCertificazione.Certificazione_Legge90_TRENTO.Classe)
                ' Both thresholds come from tables keyed by year and class. A zero from a table is
                ' stored as NaN, so Valore < Limite evaluates False for it.
                If verifica.Limite = 0 Then verifica.Limite = Double.NaN
                verifica.Limite2 = clCertificazione_Immagini_Legge90_Trento.Get_N50_max_penalizzazione(RisultatiCertificazione.Certificazione_Legge90_TRENTO.Anno, RisultatiCertificazione.Certificazione_Legge90_TRENTO.Classe)
                If verifica.Limite2 = 0 Then verifica.Limite2 = Double.NaN
                verifica.Um = "1/h"

                ' Both flags also need BlowerTest to be True. Limite2 feeds the second flag, so
                ' one element carries two pass results.
                verifica.Verificato = RisultatiCertificazione.Certificazione_Legge90_TRENTO.BlowerTest AndAlso (verifica.Valore < verifica.Limite)
                verifica.Verificato2 = RisultatiCertificazione.Certificazione_Legge90_TRENTO.BlowerTest AndAlso (verifica.Valore < verifica.Limite2)


                ' The element counts as evaluated only when the blower test was performed,
                ' whatever its values are.
                verifica.VerificaOK = RisultatiCertificazione.Certificazione_Legge90_TRENTO.BlowerTest

                toReturn.Add(verifica)
            End If
        End If


        verifica = Nothing

        Return toReturn

    End Function

#Region "EMILIA ROMAGNA"

    Private Overloads Function CalcolaVerifica_EtaU() As List(Of clElementoVerificato)
        On Error Resume Next

        Dim collezioneCentraleTermica As cl_CollezioneCentraleTermica
        ' A single unit uses its own centrals, selected by the current certification GUID; the
        ' whole building uses every central.
        Dim singolaUnita As Boolean = Not Me.InteroEdificio
        If singolaUnita Then collezioneCentraleTermica = GetCentraliUI(Me.GUID_Certificazione, guidCentrale) _
        Else collezioneCentraleTermica = GetCentrali(guidCentrale)

        Dim intervento_TrasfImpNonGPL As Boolean = False
        ' The flag is True for envelope requalification and generator replacement, and only while
        ' SoloGeneratoriOggettoIntervento is set; every other case gives False.
        Select Case ProgettoCorrente.TipoIntervento_Legge90
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                intervento_TrasfImpNonGPL = True

            Case clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE
                intervento_TrasfImpNonGPL = True

        End Select
        If Me.SoloGeneratoriOggettoIntervento = False Then intervento_TrasfImpNonGPL = False

        ' Current results and reference results go to the four-argument overload. The reference is
        ' filled only for Emilia-Romagna projects, in Carica_Certificazione.
        Return CalcolaVerifica_EtaU(collezioneCentraleTermica, _
                                    intervento_TrasfImpNonGPL, _
                                    Me.RisultatiCertificazione, Me.RisultatiCertificazioneRIF)

    End Function

    Private Overloads Function CalcolaVerifica_EtaGn() As List(Of clElementoVerificato)
        On Error Resume Next

        Dim collezioneCentraleTermica As cl_CollezioneCentraleTermica
        Dim singolaUnita As Boolean = Not Me.InteroEdificio
        If singolaUnita Then collezioneCentraleTermica = GetCentraliUI(Me.GUID_Certificazione, guidCentrale) _
        Else collezioneCentraleTermica = GetCentrali(guidCentrale)

        Dim intervento_TrasfImpNonGPL As Boolean = False
        Select Case ProgettoCorrente.TipoIntervento_Legge90
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                intervento_TrasfImpNonGPL = True

            Case clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE
                intervento_TrasfImpNonGPL = True

        End Select
        If Me.SoloGeneratoriOggettoIntervento = False Then intervento_TrasfImpNonGPL = False


        ' Uses the same choice of centrals and the same flag as CalcolaVerifica_EtaU.
        Dim toReturn As List(Of clElementoVerificato) = CalcolaVerifica_EtaGn(collezioneCentraleTermica, _
                                                                              intervento_TrasfImpNonGPL, _
                                                                              Me.RisultatiCertificazione, Me.RisultatiCertificazioneRIF)

        Dim elVerificato As clElementoVerificato = CalcolaVerifica_EnEl(Me.DettagliImpianto, Me.DettagliImpiantoRIF)
        ' The photovoltaic element is appended only when both its value and its limit are real
        ' numbers.
        If elVerificato.VerificaOK Then toReturn.Add(elVerificato)

        Return toReturn

    End Function

    ''' <summary>
    ''' The in-situ electricity generation (photovoltaic) against the reference building's: the yearly
    ''' energy the photovoltaic systems produce per kW of peak power (Q_Phv_el_out in MJ, Pnph = WPicco
    ''' in kWp). The tag "El" is the one the Emilia-Romagna analysis panel answers with its photovoltaic
    ''' message (panel characteristics and orientation). Without photovoltaic systems in the project or in
    ''' the reference the value is NaN and VerificaOK False, so the caller leaves the element out.
    ''' </summary>
    Private Function CalcolaVerifica_EnEl(ByVal dettagli As clSalvataggio_DettagliImpianto_2013, ByVal dettagliRIF As clSalvataggio_DettagliImpianto_2013) As clElementoVerificato
        Dim verifica As New clElementoVerificato
        verifica.Tag = "El"
        verifica.Nome = "ηgn,el"
        verifica.Descrizione = "Impianto fotovoltaico"
        verifica.Um = "kWh/kWp"
        verifica.Valore = ProduzioneSpecificaFotovoltaico(dettagli)
        verifica.Limite = ProduzioneSpecificaFotovoltaico(dettagliRIF)
        ' Example: 1200 kWh/kWp in the project against 1100 kWh/kWp for the reference passes.
        ' Equal values also pass.
        verifica.Verificato = verifica.Valore >= verifica.Limite
        verifica.VerificaOK = verifica.NotNaN
        Return verifica
    End Function

    ''' <summary>
    ''' Yearly photovoltaic production per kWp of the systems in the plant details, NaN when there are
    ''' none (or no peak power).
    ''' </summary>
    Private Shared Function ProduzioneSpecificaFotovoltaico(ByVal dettagli As clSalvataggio_DettagliImpianto_2013) As Double
        If dettagli Is Nothing OrElse dettagli.SolariFotovoltaici Is Nothing Then Return Double.NaN
        Dim prodotta As Double = 0
        Dim picco As Double = 0
        For Each fv As cl_SolareFotovoltaico In dettagli.SolariFotovoltaici
            ' Entries without an output object are skipped, so they add neither energy nor peak
            ' power.
            If fv Is Nothing OrElse fv.out Is Nothing Then Continue For
            ' Dividing by 3.6 turns MJ into kWh. Example: 3600 MJ at 1 kWp plus 7200 MJ at 2 kWp
            ' gives 3000 kWh over 3 kWp, which is 1000 kWh/kWp.
            prodotta += fv.out.Q_Phv_el_out_Stagionale / 3.6
            picco += fv.out.Pnph
        Next
        ' With no peak power, the result is NaN instead of a division by zero;
        ' CalcolaVerifica_EnEl then leaves the element out.
        If picco <= 0 Then Return Double.NaN
        Return prodotta / picco
    End Function


#End Region

#End Region

End Class
End Namespace 'END Namespace Termolog.VerificheDiLegge
