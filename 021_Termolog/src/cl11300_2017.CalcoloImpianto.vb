' Runs the plant calculation for this class: it records input problems, runs a chain of
' consistency checks, then a fixed sequence of calculation steps in which later steps use the
' results of earlier ones. CosaCalcolo selects which branches run, and the progress bar maximum is
' sized to match them. Besides the main calculation, the class clears thread references when
' memory is released. It also runs an envelope calculation on a clInvolucro_2017 instance, saving
' and restoring the shared monthly heating days around it. Error detection is split into separate
' lists, one per category.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Imports System.Data.SqlClient
imports System.Data.OleDb

Partial Public Class cl11300_2017
    Inherits Termolog.cl11300

    '########################################################################################
    'ILLUMINAZIONE  
    '########################################################################################

    '########################################################################################
    'TRASPORTO
    '########################################################################################
    '########################################################################################


    Protected Overrides Sub CalcoloIMPIANTO()
        ' Any runtime error in a check or step is swallowed and execution moves to the next
        ' statement, so the sequence keeps going even when a step fails.
        On Error Resume Next
        ' The base calculation runs first, before any of the checks or steps below.
        MyBase.CalcoloIMPIANTO()

        ' With SkipControlli set, every check is bypassed, including the heat-loss guard, so the
        ' calculation runs even without dispersions.
        If SkipControlli = True Then
            'NON FARE NULLA
        Else

            ' These detection calls all write into the same gestioneProblematiche collector.
            Errori_Rileva_DatiGenerali(gestioneProblematiche)

            Errori_Rileva_Zone(gestioneProblematiche)

            Errori_Rileva_Strutture(gestioneProblematiche)

            Errori_Rileva_Generazione(gestioneProblematiche)
            '....................................................................................
            'controlli sulla presenza dei flag errore
            '....................................................................................
            Epix5_Controllo_AvereDispersioni()

            ' With no heat losses there is nothing to calculate, so the problems found so far are
            ' saved and the method ends before any calculation step.
            If HoDispersioni = False Then
                Salva_Problematiche_DettaglioImpianto()
                Exit Sub
            End If



            Epix13_Controllo_VentilazioneMeccanicaZR()
            Epix11_Controllo_SistemiImpiantistici_Autonomo()

            Epix5_Controllo_CentraliTermicheUtilizzateDaSI_HannoGeneratori()
            Epix5_Controllo_SistemiImpiantistici_CentraliTermiche_1_a_1()

            Epix5_Controllo_SistemiImpiantistici_SolariTermici_1_a_1()

            Epix5_Controllo_UTA_CentraliTermiche_per_Servizio_1_a_1()
            Epix5_Controllo_CentraliInCombinataConCollegamentoAdAccumulo_Ha_Accumulo()

            Epix5_Controllo_CheOgniZRAbbiaRamificazioniAttive()
            Epix5_Controllo_SistemiImpiantistici_UtilizzatiDalleZR_SonoUtilizzati_DaCT_o_UTA()
            Epix5_Controllo_SolariTermici_W_abbiano_Accumulo()
            Epix5_Controllo_SI_H_Idronici_Distribuzione_Tabellare_EtaD()
            Epix5_Controllo_Pn_Generatori()

            Epix5_Controllo_Accumulo()

            Epix5_Controllo_AvereElementiTrasporto()

            ' The fifth argument is True whenever CONFRONTA_fileValvoleRegolazione is not an empty
            ' string.
            Epix5_Controllo_RamificazioniInEccesso_PerZR_PerSI(ZoneRiscaldate, _
                                                               SistemiImpiantistici_H, _
                                                               SistemiImpiantistici_W, _
                                                               SistemiImpiantistici_C, _
                                                               CONFRONTA_fileValvoleRegolazione <> "", _
                                                               StoCalcolandoConComuneTRENTO)

            Epix5_H_Controllo_FiDes()
            Epix5_H_Controllo_TerminaliEmissionePresenti()
            Epix5_C_Controllo_FiDes()
        End If


        '....................................................................................
        ' calcoli
        '....................................................................................

        If MostraStato = True Then
            ' The maximum is built as a sum of step counts, one per block below, matching the
            ' branches taken. For example, with CosaCalcolo = 2 and a building with cooling:
            ' 3+1+5+7+1+5+1+3+1 = 27.
            progressBar.maximum = 0

            progressBar.maximum += (2 + IIf(progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013, 0, 1))
            progressBar.maximum += 1
            progressBar.maximum += 5
            progressBar.maximum += (6 + IIf(CosaCalcolo = 0, 32, 1))
            progressBar.maximum += 1
            If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then progressBar.maximum += (4 + IIf(CosaCalcolo = 0, 31, 1))
            progressBar.maximum += 1
            progressBar.maximum += (3 + IIf(CosaCalcolo = 2, 0, 1))
            If CosaCalcolo = 2 OrElse CosaCalcolo = 5 Then
                progressBar.maximum += 1
            Else
                progressBar.maximum += (3 + IIf(CosaCalcolo = 0, 5, 1))
                progressBar.maximum += (1 + IIf(progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013, 0, 1))
                progressBar.maximum += 12
                progressBar.maximum += 4
                progressBar.maximum += 0
                progressBar.maximum += 57
                progressBar.maximum += 1
                progressBar.maximum += 1
                progressBar.maximum += 1
                progressBar.maximum += 9
                ' When CosaCalcolo is 1 this adds one step; otherwise it adds one step per
                ' property unit.
                progressBar.maximum += IIf(CosaCalcolo = 1, 1, Edificio.UnitàImmobiliari.Count)
            End If
            progressBar.value = 0
        End If

        ' Results are reset before durations and storage are computed, so nothing from a previous
        ' run carries over.
        AzzeroDati()


        Epix5_Durate_SistemiImpiantistici()
        Epix5_Accumuli()
        Dim EsistonoErrori As Boolean = False


        EsistonoErrori = False
        ' Epix5_W returns True when domestic hot water finds errors; the whole calculation then
        ' stops before heating.
        EsistonoErrori = Epix5_W()
        If EsistonoErrori = True Then Exit Sub


        '###########################################################################################
        ' RISCALDAMENTO
        '###########################################################################################


        Epix5_H()


        Epix5_V()


        Epix5_C()

        ' Case 0 runs the solar-thermal step with an error flag that can end the calculation.
        ' Cases 1 and 5 run the reference-building variant. Any other value skips solar thermal.
        Select Case CosaCalcolo
            Case 0
                EsistonoErrori = False
                Epix5_H_HW_SolareTermico(EsistonoErrori)
                If EsistonoErrori = True Then Exit Sub
            Case 1, 5
                Epix5_H_HW_SolareTermico_EDIFICIO_RIFERIMENTO_PROGETTO()
        End Select

        Epix5_Contributi_Uscita()

        Epix13_Qnd_Centrali()

        ' Values 2 and 5 stop after the reference-building certification step. Generation,
        ' electrical, photovoltaic, cogeneration and certification are skipped, which is why the
        ' progress count above adds only one step for them.
        If CosaCalcolo = 2 OrElse CosaCalcolo = 5 Then
            Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out()
        Else

            Epix11_BACS()
            Epix5_Generazione()
            Epix5_H_Qprimo_SistemiImpiantistici()
            ' Cooling system values are computed only when the building has a cooling plant.
            If (progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Then Epix5_C_Qprimo_SistemiImpiantistici()

            Epix5_Elettrico()

            EsistonoErrori = False
            ' A photovoltaic error ends the calculation and skips every remaining step.
            Epix5_SolareFotovoltaico(EsistonoErrori)
            If EsistonoErrori = True Then Exit Sub


            ' Coverage and surplus can only be split among the units after the photovoltaic output
            ' exists; the same order applies to cogeneration below.
            Epix5_SolareFotovoltaico_Copertura_Eccedenza_e_Primari_UnitaImmobiliari()

            Epix5_SoloCogenerazione()


            Epix5_Cogenerazione_Copertura_Eccedenza_e_Primari_UnitaImmobiliari()

            Epix5_Rendimento()

            Epix5_UnitaDiCalcolo()


            Epix5_Certificazione_W()
            Epix5_Certificazione_C()


            Epix8_Certificazione_Sommatoria_VLT()

            ' Heating certification takes the centralized or the autonomous path, depending on the
            ' building's heating setting.
            If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                Epix5_Certificazione_H_Centralizzato()
            Else
                Epix5_Certificazione_H_Autonomo()
            End If


            ' The Torino and Trento calculations skip the unit certification, the Legge 90 images
            ' and the total efficiency step.
            If StoCalcolandoConComuneTORINO = False AndAlso StoCalcolandoConComuneTRENTO = False Then

                Epix5_Certificazione_UI()

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    If CosaCalcolo = 0 Then

                        Epix5_Certificazione_Immagini_Legge90(Edificio.out_Certificazione_2013, "")

                    End If
                End If


                ' The total efficiency step runs only when the calculation is not hourly.
                If CalcoloOrario = False Then
                    Call Epix7_L90_EtaTot()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' After the base cleanup, thread references and their outputs are set to Nothing, so the
    ''' objects they pointed to are no longer held. Each group is cleared only when its thread
    ''' reference is set.
    ''' </summary>
    Protected Overrides Sub PulisciMemoria()
        MyBase.PulisciMemoria()

        If Me.ThreadRiferimento Is Nothing = False Then
            ThreadRiferimento = Nothing
        End If
        If Me.ThreadDisp Is Nothing = False Then
            ThreadDisp = Nothing
            avviso_out_Certificazione_Thread = Nothing
            out_Certificazione_Thread = Nothing
        End If
        If Me.ThreadIlluminazione Is Nothing = False Then
            ThreadIlluminazione = Nothing
            illuminazione_Thread = Nothing
        End If
        If Me.ThreadTrasporto Is Nothing = False Then
            ThreadTrasporto = Nothing
            trasporto_Thread = Nothing
        End If


        If Me.ThreadProgetto Is Nothing = False Then
            ThreadProgetto = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds a clInvolucro_2017 for the same building and project, copies this calculation's
    ''' settings into it, and runs its load-and-calculate step.
    ''' </summary>
    Private Sub CalcoloINVOLUCRO(ByVal CosaCalcoloInvolucro As ClGlobal.E_COME_CALCOLO_INVOLUCRO)
        On Error Resume Next

        '....................................................................................
        ' SALVATAGGIO variabile globale giornimese
        Dim tmp_Mese(11) As Integer
        ' The 12 monthly heating days are copied before the envelope run and written back after
        ' it, so whatever the run leaves in the shared global array does not reach the caller.
        For i = 0 To 11
            tmp_Mese(i) = ClGlobal.prog.ggMeseRiscaldamento(i)
        Next

        istanzaINVOLUCRO = New clInvolucro_2017(Edificio, progettoCorrente, folderTemp, "", Me.QuantoCalcolo, Me.CosaCalcolo, CosaCalcoloInvolucro)

        If SkipControlli = True Then
            'NON FARE NULLA
        Else
            ' Structure errors go into the envelope instance's own collector, not into this
            ' class's gestioneProblematiche.
            Errori_Rileva_Strutture(istanzaINVOLUCRO.gestioneProblematiche)
        End If

        ' Region, scenario, comparison and diagnosis settings are copied after construction but
        ' before CaricaDati_e_Calcola, so the envelope run uses the same options. The progress bar
        ' and label are shared, so its progress shows on the same display.
        istanzaINVOLUCRO.StoCalcolandoConComuneTORINO = StoCalcolandoConComuneTORINO
        istanzaINVOLUCRO.StoCalcolandoConComuneTRENTO = StoCalcolandoConComuneTRENTO
        istanzaINVOLUCRO.StoCalcolando_LOMBARDIA = StoCalcolando_LOMBARDIA
        istanzaINVOLUCRO.MostraStato = MostraStato
        istanzaINVOLUCRO.progressBar = progressBar
        istanzaINVOLUCRO.lblStato = lblStato

        istanzaINVOLUCRO.StoCalcolandoScenario_Raggiungibile = StoCalcolandoScenario_Raggiungibile
        istanzaINVOLUCRO.StoCalcolandoScenario_Migliorato = StoCalcolandoScenario_Migliorato
        istanzaINVOLUCRO.CONFRONTA_fileValvoleRegolazione = CONFRONTA_fileValvoleRegolazione
        istanzaINVOLUCRO.CONFRONTA_VentilazioneMeccanica = CONFRONTA_VentilazioneMeccanica
        istanzaINVOLUCRO.CONFRONTA_PellicoleSolari = Me.CONFRONTA_PellicoleSolari
        istanzaINVOLUCRO.CONFRONTA_Schermatura = Me.CONFRONTA_Schermatura
        istanzaINVOLUCRO.CONFRONTA_Chiusura = Me.CONFRONTA_Chiusura

        istanzaINVOLUCRO.StoCalcolando_DIAGNOSI = StoCalcolando_DIAGNOSI
        istanzaINVOLUCRO.StoCalcolando_DIAGNOSI_ACS_SPENTO = StoCalcolando_DIAGNOSI_ACS_SPENTO
        istanzaINVOLUCRO.StoCalcolando_DIAGNOSI_tailoredNormalizzato = StoCalcolando_DIAGNOSI_tailoredNormalizzato

        istanzaINVOLUCRO.DIAGNOSI_VentilazioneMeccanica = DIAGNOSI_VentilazioneMeccanica
        istanzaINVOLUCRO.DIAGNOSI_Qhw = DIAGNOSI_Qhw
        istanzaINVOLUCRO.DIAGNOSI_Qint = DIAGNOSI_Qint
        istanzaINVOLUCRO.DIAGNOSI_AccensioneImpianto = DIAGNOSI_AccensioneImpianto
        istanzaINVOLUCRO.DIAGNOSI_ggImpianto = DIAGNOSI_ggImpianto


        istanzaINVOLUCRO.GUID_SCENARIO_2013 = GUID_SCENARIO_2013


        '....................................................................................
        ' calcoli
        '....................................................................................
        istanzaINVOLUCRO.CaricaDati_e_Calcola(Nothing)


        '....................................................................................
        ' RIPRISTINO variabile globale giornimese
        For i = 0 To 11
            ' Because of On Error Resume Next, this restore still runs even if the envelope
            ' calculation raised an error.
            ClGlobal.prog.ggMeseRiscaldamento(i) = tmp_Mese(i)
        Next


    End Sub

    ''' <summary>
    ''' Each category gets a fresh list on every call, so earlier findings are discarded. When
    ''' SkipControlli is set, the lists stay empty.
    ''' </summary>
    Public Overrides Sub Errori_Rileva()

        ' The data is loaded first because every check reads it.
        Call CaricamentoDati()

        ListaErrori_DatiGenerali = New clGestioneProblematicheCalcolo
        If SkipControlli = True Then
            'NON FARE NULLA
        Else
            Call Errori_Rileva_DatiGenerali(ListaErrori_DatiGenerali)
        End If

        ListaErrori_ZoneRiscaldate = New clGestioneProblematicheCalcolo
        If SkipControlli = True Then
            'NON FARE NULLA
        Else
            Call Errori_Rileva_Zone(ListaErrori_ZoneRiscaldate)
        End If

        ListaErrori_Generatore = New clGestioneProblematicheCalcolo
        If SkipControlli = True Then
            'NON FARE NULLA
        Else
            Call Errori_Rileva_Generazione(ListaErrori_Generatore)
        End If

        ListaErrori_Strutture = New clGestioneProblematicheCalcolo
        If SkipControlli = True Then
            'NON FARE NULLA
        Else
            Call Errori_Rileva_Strutture(ListaErrori_Strutture)
        End If

        ' The CENED export list is only reset here; nothing in this method fills it.
        ListaErrori_EsportazioneCENED = New clGestioneProblematicheCalcolo

    End Sub

End Class
