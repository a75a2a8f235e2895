' Runs several stages of the building energy calculation and post-processes their results. Four
' Subs each build a calculator object, pass it flags and zone collections from this class's shared
' state, switch off its status display and run it. Three of them then set a completion flag:
' illuminazione_, trasporto_ or progetto_Calcolato_Thread. Other members reload a saved
' winter-project result from XML, sum the nominal power of plants that serve heated zones, and
' pick zone sets per service. The rest recompute total efficiencies in the saved certification
' output and run the monthly heat-pump generation step. Almost every routine uses On Error Resume
' Next, so a failing statement is skipped and the routine keeps going.
Imports System.IO
Imports TERMOLOG.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300


    ''' <summary>
    ''' The lighting calculator is stored in illuminazione_Thread and runs on the zone collection
    ''' prepared here. illuminazione_Calcolato_Thread only shows that the Sub reached its end: under
    ''' On Error Resume Next, failed steps are skipped, not reported.
    ''' </summary>
    Private Sub Calcola_illuminazione_Thread()

        On Error Resume Next

        ' The project flag picks the calculator class. True builds the per-room
        ' clIlluminazione_Locali; False builds clIlluminazione_AmbientiDiIlluminazione. Both get
        ' RESIDENZIALE scope, the current CosaCalcolo and Nothing for the last two arguments.
        If progettoCorrente.AmbientiIlluminazioneCoincidonoH_2013 Then
            illuminazione_Thread = New clIlluminazione_Locali(Edificio, progettoCorrente, folderTemp, "", ClGlobal.E_QUANTO_CALCOLO.RESIDENZIALE, CosaCalcolo, Nothing, Nothing)
        Else
            illuminazione_Thread = New clIlluminazione_AmbientiDiIlluminazione(Edificio, progettoCorrente, folderTemp, "", ClGlobal.E_QUANTO_CALCOLO.RESIDENZIALE, CosaCalcolo, Nothing, Nothing)
        End If

        ' The overrides below are written into the collection that Clone returns, and that same
        ' collection is later given to the calculator as its ZoneRiscaldate.
        Dim LocalezoneRiscaldate As Edificio.clCollezione_ZoneRiscaldate = ZoneRiscaldate.Clone


        ' Relamping and diagnosis runs keep the room lighting settings as entered. Every other
        ' CosaCalcolo forces fixed control-system and constant-illuminance values on each room of
        ' each non-residential zone.
        Select Case CosaCalcolo


            Case ClGlobal.E_COSA_CALCOLO.RELAMPING_DI_ILLUMINAZIONE
            Case ClGlobal.E_COSA_CALCOLO.DIAGNOSI
            Case Else
                For Each zona As Edificio.clZonaRiscaldata_11300 In LocalezoneRiscaldate
                    If zona.E_Residenziale = False Then
                        For Each locale As Edificio.clLocale_11300 In zona.collLocali
                            locale.inpILL.TipoSistemaControlloLuceArtificiale = 1
                            locale.inpILL.TipoSistemaControlloPresenza = 2
                            locale.inpILL.FattoreIlluminamentoCostante = 1
                        Next
                    End If
                    ' The stop request is checked after each zone. Exiting here skips the
                    ' comparison settings and CalcolaTutto, and illuminazione_Calcolato_Thread
                    ' stays unset.
                    If StopThread = True Then Exit Sub
                Next
        End Select

        ' The improved-scenario flag switches the calculator into comparison mode. The relamping
        ' flags and before/after efficiencies for interior and exterior lighting are copied in so
        ' it can compare both states.
        illuminazione_Thread.CONFRONTA = StoCalcolandoScenario_Migliorato

        illuminazione_Thread.CONFRONTA_RelampingEsterno = CONFRONTA_Relamping_Esterno
        illuminazione_Thread.CONFRONTA_RelampingInterno = CONFRONTA_Relamping_Interno
        illuminazione_Thread.CONFRONTA_EfficienzaRelamping_Prima_Interno = CONFRONTA_EfficienzaRELAMPINGInterno_prima
        illuminazione_Thread.CONFRONTA_EfficienzaRelamping_Dopo_Interno = CONFRONTA_EfficienzaRELAMPINGInterno_dopo

        illuminazione_Thread.CONFRONTA_EfficienzaRelamping_Prima_Esterno = CONFRONTA_EfficienzaRELAMPINGEsterno_prima
        illuminazione_Thread.CONFRONTA_EfficienzaRelamping_Dopo_Esterno = CONFRONTA_EfficienzaRELAMPINGEsterno_dopo

        illuminazione_Thread.CONFRONTA_Relamping_ControlloPresenza_Interno = CONFRONTA_EfficienzaRELAMPINGInterno_Controllo
        illuminazione_Thread.CONFRONTA_Relamping_LuceArtificiale_Interno = CONFRONTA_EfficienzaRELAMPINGInterno_LuceArtificiale

        illuminazione_Thread.StoCalcolando_DIAGNOSI = StoCalcolando_DIAGNOSI

        ' The calculator gets the adjusted clone of heated zones, a clone of the unheated zones
        ' and solar greenhouses, and the window dictionary itself rather than a clone.
        illuminazione_Thread.ZoneRiscaldate = LocalezoneRiscaldate
        illuminazione_Thread.ZoneNONRiscaldate = ZoneNON_e_SerreSolari.Clone

        illuminazione_Thread.dictionaryFINESTRE = dictionaryFINESTRE

        ' Status display is turned off before CalcolaTutto, as in the other calculators started
        ' from this class.
        illuminazione_Thread.mostraStato = False
        illuminazione_Thread.CalcolaTutto()

        illuminazione_Calcolato_Thread = True

    End Sub

    ''' <summary>
    ''' Builds clTrasporto_2016 with RESIDENZIALE scope, gives it a clone of the heated zones, runs
    ''' CalcolaTutto and then sets trasporto_Calcolato_Thread.
    ''' </summary>
    Private Sub Calcola_trasporto_Thread()

        On Error Resume Next

        trasporto_Thread = New clTrasporto_2016(Edificio, progettoCorrente, folderTemp, "", ClGlobal.E_QUANTO_CALCOLO.RESIDENZIALE)

        trasporto_Thread.ZoneRiscaldate = ZoneRiscaldate.Clone

        trasporto_Thread.mostraStato = False
        trasporto_Thread.CalcolaTutto()

        trasporto_Calcolato_Thread = True

    End Sub

    ''' <summary>
    ''' Runs the project calculation for the current QuantoCalcolo scope. The object is released
    ''' after Calcola, and progetto_Calcolato_Thread is set once the Sub reaches its end.
    ''' </summary>
    Private Sub Calcolo_Progetto_Thread()

        On Error Resume Next

        Dim calcolo_Progetto As New clCalcoloProgetto("", Edificio, progettoCorrente, folderTemp, QuantoCalcolo, Nothing, Nothing)
        calcolo_Progetto.mostraStato = False
        calcolo_Progetto.Calcola()
        calcolo_Progetto = Nothing

        progetto_Calcolato_Thread = True


    End Sub

    ''' <summary>
    ''' Runs the envelope calculation in RIFERIMENTO mode. Unlike the other stage routines, it sets
    ''' no completion flag.
    ''' </summary>
    Private Sub Calcola_invol_Riferimento_Thread()

        On Error Resume Next

        Dim invol_2017 As New clInvolucro_2017(Edificio, progettoCorrente, folderTemp, "", QuantoCalcolo, CosaCalcolo, ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO)

        ' Structure errors are gathered from the calculator's problem manager right after
        ' construction, before any flags are copied, unless SkipControlli is set.
        If SkipControlli = False Then Errori_Rileva_Strutture(invol_2017.gestioneProblematiche)


        ' The regional, scenario and diagnosis flags must be copied before CaricaDati_e_Calcola,
        ' because that call loads the data and runs the calculation in one step.
        invol_2017.StoCalcolandoConComuneTORINO = StoCalcolandoConComuneTORINO
        invol_2017.StoCalcolandoConComuneTRENTO = StoCalcolandoConComuneTRENTO
        invol_2017.StoCalcolando_LOMBARDIA = StoCalcolando_LOMBARDIA

        invol_2017.MostraStato = False
        invol_2017.progressBar = Nothing
        invol_2017.lblStato = Nothing

        invol_2017.StoCalcolandoScenario_Raggiungibile = StoCalcolandoScenario_Raggiungibile
        invol_2017.StoCalcolandoScenario_Migliorato = StoCalcolandoScenario_Migliorato
        invol_2017.CONFRONTA_fileValvoleRegolazione = CONFRONTA_fileValvoleRegolazione

        invol_2017.StoCalcolando_DIAGNOSI = StoCalcolando_DIAGNOSI
        invol_2017.StoCalcolando_DIAGNOSI_ACS_SPENTO = StoCalcolando_DIAGNOSI_ACS_SPENTO
        invol_2017.DIAGNOSI_VentilazioneMeccanica = DIAGNOSI_VentilazioneMeccanica
        invol_2017.DIAGNOSI_Qhw = DIAGNOSI_Qhw
        invol_2017.DIAGNOSI_Qint = DIAGNOSI_Qint
        invol_2017.GUID_SCENARIO_2013 = GUID_SCENARIO_2013

        invol_2017.CaricaDati_e_Calcola(Nothing)

        invol_2017 = Nothing

    End Sub


    ''' <summary>
    ''' Reloads the saved winter-project results for GUID_ProgettoH from XML and returns a Fi_hl
    ''' value chosen by Cosa_Richiedo. RESIDENZIALE returns the project-wide value.
    ''' Una_Zona_Riscaldata adds up the rooms of every zone whose GUID_UI matches. Tutto matches on
    ''' the zone Id string and stops after the first matching zone. For example, a matching zone
    ''' with room values 12.5 and 7.5 returns 20.
    ''' </summary>
    Public Shared Function Epix5_Recupera_FIhl_ProgettoInvernale_2013(ByVal GUID_ProgettoH As String, ByVal CosaCalcolo_ProgettoH As ClGlobal.E_QUANTO_CALCOLO, ByVal GUID_Richiesto As String, ByVal Cosa_Richiedo As ClGlobal.E_QUANTO_CALCOLO, ByVal Edificio As Edificio.Edificio, ByVal progettoCorrente As clProgetto, ByVal folderTemp As String) As Double

        On Error Resume Next
        ' Fi starts at 0, so the room values add up from zero. An unmatched GUID, an unlisted
        ' Cosa_Richiedo or a load error that skips the assignments all return 0.
        Dim Fi As System.Double

        Dim salv As New clSalvataggio_Progetto_H(CosaCalcolo_ProgettoH, Edificio, progettoCorrente, folderTemp, GUID_ProgettoH)
        salv.CaricaDaXML()

        Select Case Cosa_Richiedo
            Case ClGlobal.E_QUANTO_CALCOLO.RESIDENZIALE


                Fi = salv.outPRO_H.Fi_hl


            Case ClGlobal.E_QUANTO_CALCOLO.Una_Zona_Riscaldata


                For Each zona As Edificio.clZonaRiscaldata_11300 In salv.outPRO_H_ZoneRiscaldate
                    If zona.GUID_UI = GUID_Richiesto Then

                        For Each locale As Edificio.clLocale_11300 In zona.collLocali

                            Fi += locale.outPRO_H.Fi_hl

                        Next
                    End If
                Next


            Case ClGlobal.E_QUANTO_CALCOLO.Tutto


                For Each zona As Edificio.clZonaRiscaldata_11300 In salv.outPRO_H_ZoneRiscaldate
                    If zona.Id.ToString = GUID_Richiesto Then

                        For Each locale As Edificio.clLocale_11300 In zona.collLocali

                            Fi += locale.outPRO_H.Fi_hl

                        Next

                        Exit For

                    End If
                Next


        End Select


        salv = Nothing

        Return Fi

    End Function

    ''' <summary>
    ''' calcolo Pn per Eta_g_limite_H_scenario di Riferimento (FONDAMENTALE!!!) ==> sommo i Pn dei B.C. solo se collegati ad almeno una Zona Riscaldata
    ''' </summary>
    Private Function Epix5_Calcola_Pn_per_Eta_g_H_limite(ByVal GUID As String, ByVal swrScrivi As StreamWriter) As Double

        On Error Resume Next


        ' The sum starts at 0 and grows only with plants whose heating system has at least one
        ' active branch into a heated zone.
        Dim Pn As System.Double = 0


        ' For each heating system, the inner loop searches for a zone with active branches of that
        ' system under StatoIMPIANTO_H, and stops at the first one found. With centralized heating
        ' every heated zone is searched; otherwise only zones whose GUID_UI equals GUID are
        ' searched.
        For Each SI As cl_SistemaImpiantistico_H In SistemiImpiantistici_H

            Dim CollegatoConUnaZonaRiscaldata As Boolean = False

            For Each ZonaRiscaldata As Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                Dim lCalcolaStesso As Boolean = False
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    lCalcolaStesso = True
                Else
                    'qui dovrei controllare che il vettore di prelievo della zona sia collegato ad almeno un B.C.!!!
                    lCalcolaStesso = (ZonaRiscaldata.GUID_UI = GUID)
                End If
                If lCalcolaStesso = True Then

                    'recupero tutte le ramificazioni attive collegate a un SI
                    Dim coll_ramificazioniH As List(Of cl_Ramificazione_H) = ZonaRiscaldata.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SI.GUID, StatoIMPIANTO_H)
                    If coll_ramificazioniH.Count > 0 Then
                        CollegatoConUnaZonaRiscaldata = True
                        Exit For
                    End If

                End If
            Next

            If CollegatoConUnaZonaRiscaldata = True Then

                ' The plant is found from the system GUID, and Pn(False, False) of each of its XML
                ' generators is added. For example, generators of 24 and 10 add 34.
                Dim Ct As cl_CentraleTermica = CentraliTermiche.Find_By_GUID_SI_H(SI.GUID, "")

                For Each Gen As clGeneratoreBase_XML In Ct.generatori_XML
                    Pn += Gen.Pn(False, False)
                Next

                Ct = Nothing

            End If


        Next


        Return Pn


    End Function

    ''' <summary>
    ''' Saves the problem list and then the plant detail XML. Under On Error Resume Next, a failure
    ''' in the first save does not stop the second.
    ''' </summary>
    Private Sub Salva_Problematiche_DettaglioImpianto()


        On Error Resume Next

        Epix5_Problematiche_SalvaXML()
        Epix5_DettaglioImpianto_SalvaXML()

    End Sub

    ''' <summary>
    ''' Maps a single service to its plant state string. A service not listed returns "".
    ''' </summary>
    Private Function Epix5_STATO_SI_perServizio(singoloServizio As clDati.E_SINGOLO_SERVIZIO) As String

        On Error Resume Next

        Dim STATO_SI As String = ""

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                STATO_SI = StatoIMPIANTO_H
            Case clDati.E_SINGOLO_SERVIZIO.W
                STATO_SI = StatoIMPIANTO_W
            Case clDati.E_SINGOLO_SERVIZIO.C
                STATO_SI = StatoIMPIANTO_C
        End Select

        Return STATO_SI

    End Function

    ''' <summary>
    ''' Recupero l'insieme delle Zone in base al Servizio
    ''' </summary>
    ''' <param name="GUID_UI">GUID dell'U.I. (se specificato, altrimenti ZONA AGGREGATA)</param>
    Private Function Epix5_RestituisciZone_PerCertificazione_perServizio(ByVal GUID_UI As String, singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Edificio.clCollezione_ZoneRiscaldate

        On Error Resume Next

        ' With a GUID_UI, a new collection receives the matching zones from the heated, DHW or
        ' cooled set. With an empty GUID_UI, the shared collection itself is returned, so changes
        ' made through the result reach that shared set. Any other service returns the new, empty
        ' collection.
        Dim ZonePerCertificazione As New Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)

        Select Case singoloServizio

            Case clDati.E_SINGOLO_SERVIZIO.H

                If GUID_UI <> "" Then

                    'voglio solo le zone dell'U.I.
                    For Each zona As Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                        If zona.GUID_UI = GUID_UI Then
                            ZonePerCertificazione.Add(zona)
                        End If
                    Next

                Else

                    'ZONA AGGREGATA
                    ZonePerCertificazione = ZoneRiscaldate

                End If

            Case clDati.E_SINGOLO_SERVIZIO.W

                If GUID_UI <> "" Then


                    'voglio solo le zone dell'U.I.
                    For Each zona As Edificio.clZonaRiscaldata_11300 In ZoneConACS
                        If zona.GUID_UI = GUID_UI Then
                            ZonePerCertificazione.Add(zona)
                        End If
                    Next

                Else

                    'ZONA AGGREGATA
                    ZonePerCertificazione = ZoneConACS

                End If

            Case clDati.E_SINGOLO_SERVIZIO.C

                If GUID_UI <> "" Then

                    'voglio solo le zone dell'U.I.
                    For Each zona As Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
                        If zona.GUID_UI = GUID_UI Then
                            ZonePerCertificazione.Add(zona)
                        End If
                    Next

                Else

                    'ZONA AGGREGATA
                    ZonePerCertificazione = ZoneRaffrescate

                End If

        End Select


        Return ZonePerCertificazione

    End Function


    ''' <summary>
    ''' Opens the saved certification output, fills in derived efficiencies and saves it again.
    ''' Centralized heating uses one output keyed by the building GUID; otherwise there is one
    ''' output per property unit. There is no On Error Resume Next here, so load or save errors
    ''' reach the caller.
    ''' </summary>
    Private Sub Epix7_L90_EtaTot()

        Dim gCosaCalcolo As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(gCosaCalcolo)

        If Edificio.CENTRALIZZATO_Riscaldamento = True Then

            Dim out_Cert As New clCertificazione_OUTPUT("", folderTemp, Edificio.GUID, False, False, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, gCosaCalcolo, StoCalcolando_DIAGNOSI_tailoredNormalizzato)

            out_Cert.CaricaDaXML()

            ' Each value is written only when its divisor is nonzero; otherwise the loaded value
            ' is kept. For example, Ep_invol_H_limite_PRO 60 with Ep_H_Limite_tot_PRO 80 gives
            ' Eta_g_H_limite_vRIF_tot_PRO 0.75.
            If out_Cert.Qhnd_PRO_RIF <> 0 Then out_Cert.Eta_g_H_tot = Epix5_Calcola_Eta_g(out_Cert.Qhnd_PRO_RIF, out_Cert.Qp_H_tot)
            If out_Cert.QcndZoneRaf <> 0 Then out_Cert.Eta_g_C_tot = Epix5_Calcola_Eta_g(out_Cert.QcndZoneRaf, out_Cert.Qp_C_tot)

            'rif e progetto
            If out_Cert.Ep_H_Limite_tot_PRO <> 0 Then out_Cert.Eta_g_H_limite_vRIF_tot_PRO = out_Cert.Ep_invol_H_limite_PRO / out_Cert.Ep_H_Limite_tot_PRO
            If out_Cert.Ep_C_Limite_tot_PRO <> 0 Then out_Cert.Eta_g_C_limite_vRIF_tot_PRO = out_Cert.Ep_invol_C_limite_PRO_SoloRaff / out_Cert.Ep_C_Limite_tot_PRO

            out_Cert.SalvaXML()

        Else

            ' These are the same steps as the centralized branch, repeated for each unit's own
            ' output file.
            For Each Uiu As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

                Dim out_Cert As New clCertificazione_OUTPUT("", folderTemp, Uiu.GUID, False, False, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, gCosaCalcolo, StoCalcolando_DIAGNOSI_tailoredNormalizzato)

                out_Cert.CaricaDaXML()

                If out_Cert.Qhnd_PRO_RIF <> 0 Then out_Cert.Eta_g_H_tot = Epix5_Calcola_Eta_g(out_Cert.Qhnd_PRO_RIF, out_Cert.Qp_H_tot)
                If out_Cert.QcndZoneRaf <> 0 Then out_Cert.Eta_g_C_tot = Epix5_Calcola_Eta_g(out_Cert.QcndZoneRaf, out_Cert.Qp_C_tot)

                'rif e progetto
                If out_Cert.Ep_H_Limite_tot_PRO <> 0 Then out_Cert.Eta_g_H_limite_vRIF_tot_PRO = out_Cert.Ep_invol_H_limite_PRO / out_Cert.Ep_H_Limite_tot_PRO
                If out_Cert.Ep_C_Limite_tot_PRO <> 0 Then out_Cert.Eta_g_C_limite_vRIF_tot_PRO = out_Cert.Ep_invol_C_limite_PRO_SoloRaff / out_Cert.Ep_C_Limite_tot_PRO

                out_Cert.SalvaXML()

            Next

        End If


    End Sub

#Region "Epix5_calcolo"

#Region "Calcolo Generazione (Solo alla fine a Certificazione!)"


    ''' <summary>
    ''' Dalla versione Epix5 ho ACS e climatizzazione estiva scelte, invece, se il calcolo è mensile 
    ''' l'utente può decidere anche di non considerare il servizio di A.C.S.
    ''' </summary>
    Private Sub Epix5_Generazione_PrimaParte()

        On Error Resume Next

        ' clPompaDiCalore.IniziaFileBIN is called once for folderTemp before any plant is
        ' processed.
        clPompaDiCalore.IniziaFileBIN(folderTemp)

        For Each CT As cl_CentraleTermica In CentraliTermiche

            ' A plant with more than one calculation generator and no priority between them uses
            ' the no-priority routine. Every other plant, including one with a single generator,
            ' uses the priority routine. And evaluates both conditions.
            If CT.generatori_CALCOLO.Count > 1 And CT.MultiGenerazione_SenzaPrioritaGeneratori = True Then
                Epix5_MULTIGENERAZIONE_SENZA_PRIORITA_tra_generatori(CT)
            Else
                Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_o_SINGOLO_GENERATORE(CT)
            End If


        Next

    End Sub


    ''' <summary>
    ''' Fills one service's monthly output record for a heat pump under the simplified regional
    ''' method, and logs each step when AbilitaTXT is set. The service header is written only when
    ''' the plant serves more than that service alone.
    ''' </summary>
    Private Sub Epix5_Generazione_PompaCalore_Semplificata_LOMBARDIA_SingoloServizio(ByVal CT As cl_CentraleTermica, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML, ByVal nMese As Integer, singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByRef swrScrivi As StreamWriter)

        On Error Resume Next

        Dim outS As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                outS = gen_CALCOLO.outH
                If CT.Serve_SoloH = False Then
                    If AbilitaTXT = True Then swrScrivi.WriteLine("== H ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                outS = gen_CALCOLO.outW
                If CT.Serve_SoloW = False Then
                    If AbilitaTXT = True Then swrScrivi.WriteLine("== W ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                outS = gen_CALCOLO.outC
                If CT.Serve_SoloC = False Then
                    If AbilitaTXT = True Then swrScrivi.WriteLine("== C ==")
                End If
        End Select

        ' Only months with positive generator output are calculated, so other months keep their
        ' current values.
        If outS.Qgn_out(nMese) > 0 Then
            ' nMese runs from 0 to 11 while MonthName expects 1 to 12, hence the +1.
            If AbilitaTXT = True Then swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))

            'solo se scambio area e il gen_XML.LOMBARDIA_tipoScambio>2 aumento il Cop, altrimenti NO!!
            Dim cop_corretto_Temp = If(CType(gen_XML, clPompaDiCalore).LOMBARDIA_cmbTipoScambio > 2, CType(gen_XML, clPompaDiCalore).LOMBARDIA_COP(nMese) * ((progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese) + 20) / (CType(gen_XML, clPompaDiCalore).LOMBARDIA_TSorgenteFredda + 20)) * ((CType(gen_XML, clPompaDiCalore).LOMBARDIA_TSorgenteFredda + 80) / (progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese) + 80)), CType(gen_XML, clPompaDiCalore).LOMBARDIA_COP(nMese))
            If AbilitaTXT = True Then swrScrivi.WriteLine("COP corretto:" & cop_corretto_Temp)

            ' Input energy is output divided by the corrected COP. For example, 1000 / 2.647 ≈
            ' 377.8.
            outS.Qgn_in(nMese) = outS.Qgn_out(nMese) / cop_corretto_Temp
            If AbilitaTXT = True Then swrScrivi.WriteLine("Qgn_in:" & outS.Qgn_in(nMese))

            ' Auxiliary energy is electric power × Durata × Fc_gn / 1,000,000. For example, 2000 ×
            ' 720 × 0.5 gives 0.72.
            outS.Qaux_gn(nMese) = CType(gen_XML, clPompaDiCalore).LOMBARDIA_PotenzaElettrica * outS.Durata(nMese) * outS.Fc_gn(nMese) / 1000000
            If AbilitaTXT = True Then swrScrivi.WriteLine("Qaux_gn:" & outS.Qaux_gn(nMese))

            ' Because Qgn_in came from the corrected COP, this efficiency equals that COP.
            outS.Etag_gn(nMese) = outS.Qgn_out(nMese) / outS.Qgn_in(nMese)
            If AbilitaTXT = True Then swrScrivi.WriteLine("Etag gn: " & outS.Etag_gn(nMese))

            Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, outS, gen_XML)
            If AbilitaTXT = True Then swrScrivi.WriteLine("Qaux GS: " & outS.Qaux_GS(nMese))
            If AbilitaTXT = True Then swrScrivi.WriteLine("Qaux GU: " & outS.Qaux_GU(nMese))
            If AbilitaTXT = True Then swrScrivi.WriteLine("Qaux: " & outS.Qaux(nMese))

            'Per il Qgn_in e il Qel bisogna distinguere se il sistema servirà il CON con il generatore!!!
            Dim Qgn_in As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, outS, gen_XML)

            Dim Qel As String = Epix5_genCALCOLO_Qel(nMese, outS, gen_XML)

            If AbilitaTXT = True Then
                swrScrivi.WriteLine(Qgn_in)
                swrScrivi.WriteLine(Qel)
            End If

            If AbilitaTXT = True Then swrScrivi.WriteLine("Qel: " & outS.Qel(nMese))

            If AbilitaTXT = True Then swrScrivi.WriteLine("")

        End If


    End Sub

    ''' <summary>
    ''' calcolo Generatori in LOMBARDIA: Epix6
    ''' </summary>
    Private Sub Epix5_Generazione_PompaCalore_Semplificata_LOMBARDIA(ByVal CT As cl_CentraleTermica, ByRef swrScrivi As StreamWriter, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML)

        On Error Resume Next

        ' Runs the simplified heat-pump calculation for each of the 12 months, numbered 0 to 11.
        For nMese As Integer = 0 To 11

            Dim skipMese As Boolean = False

            If CT.Serve_SoloH = True Then

                skipMese = progettoCorrente.MeseRiscaldato(nMese) = False

            End If

            ' Heating-only plants skip unheated months and cooling-only plants skip uncooled
            ' months. If both flags are set, this cooling check runs second and decides.
            If CT.Serve_SoloC = True Then

                skipMese = progettoCorrente.MeseRaffrescato(nMese) = False

            End If

            If skipMese = False Then

                'controllo sui servizi inseriti nella centrale termica
                Select Case CT.Servizio

                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H

                        Epix5_Generazione_PompaCalore_Semplificata_LOMBARDIA_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

                        Epix5_Generazione_PompaCalore_Semplificata_LOMBARDIA_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                        ' With no priority for instantaneous DHW and a generator that itself
                        ' serves HW, one H call covers the generator. Otherwise each service the
                        ' generator serves is computed separately, H first and then W.
                        If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False AndAlso gen_XML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then

                            Epix5_Generazione_PompaCalore_Semplificata_LOMBARDIA_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

                        Else

                            'singolo servizio
                            If gen_XML.Serve_H = True Then Epix5_Generazione_PompaCalore_Semplificata_LOMBARDIA_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                            If gen_XML.Serve_W = True Then Epix5_Generazione_PompaCalore_Semplificata_LOMBARDIA_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)


                        End If

                End Select
            End If
        Next

    End Sub


#End Region

#End Region

End Class
