' Computes several monthly and seasonal results of the energy calculation. It initialises
' distribution and storage efficiencies for each heating plant system, and adds a ventilation heat
' term to heated and cooled zones whose mechanical flows are all of the climate-controlled type.
' It also fills per-duct temperatures and a loss factor for cooling air ducts, and evaluates a
' piecewise-linear table. Each Sub opens the shared swrScrivi writer at its start when AbilitaTXT
' is set, and closes it at its end, so one trace must finish before the next begins. Every routine
' uses On Error Resume Next, so a failing statement is skipped and the rest still runs. The
' infiltration routines add into Qprimo, so calling one twice for the same zones adds its term
' twice.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Epix 5 SI ROSA"


    ''' <summary>
    ''' For each heating plant system, sets Eta_g_d as seasonal useful heat over the seasonal
    ''' distribution input plus auxiliary energy weighted by fp_EnEl_Off. Example: Qhr 900, Qd_in
    ''' 950, Qaux 50 and factor 1 give 900 / 1000 = 0.9. Eta_g_s is seasonal distribution input over
    ''' seasonal storage input, so 950 against 1000 gives 0.95.
    ''' </summary>
    Private Sub Epix5_H_SI_RendimentiSottosistemi_DistribuzioneAccumulo()

        ' Any runtime error skips only the failing statement. If the writer cannot be created,
        ' later WriteLine calls fail the same way and the efficiencies are still computed.
        On Error Resume Next

        Dim Nome As String


        If AbilitaTXT Then
            'apertura/creazione file
            Nome = CreaNomeTxt_2013("H_SI_RendimentiSottosistemi_DistribuzioneAccumulo", False)
            ' The writer goes into the class-level field shared by all routines here; False
            ' overwrites any earlier trace file of the same name.
            swrScrivi = New System.IO.StreamWriter(Nome & ".txt", False)
        End If

        '********************************************************************************************
        '********************************************************************************************
        'i sistemi impiantistici presenti in progetto (voce H.)
        '********************************************************************************************

        For Each cSI_H As TERMOLOG.Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            If AbilitaTXT Then
                swrScrivi.WriteLine("Sistema impiantistico: " & cSI_H.Nome)
            End If
            '..............................................................................................................................................................
            '#Epix5
            'inizializzazione generale del rendimento di distribuzione
            cSI_H.outETA.Eta_g_d = cSI_H.outFABB.Qhr_Stagionale / (cSI_H.out_Qd_in_Stagionale + cSI_H.out_Qaux_d_Stagionale * progettoCorrente.fp_EnEl_Off)
            ' Double division raises no exception on a zero denominator, so a quotient that
            ' isNumero does not accept is replaced by the neutral efficiency 1.
            If Not TERMOLOG.Strumenti.Programma.isNumero(cSI_H.outETA.Eta_g_d) Then cSI_H.outETA.Eta_g_d = 1


            '..............................................................................................................................................................
            'inizializzazione generale del rendimento di accumulo
            cSI_H.outETA.Eta_g_s = cSI_H.out_Qd_in_Stagionale / cSI_H.outACC.Qs_in_Stagionale
            ' The storage efficiency gets the same fallback, so a system with no seasonal storage
            ' input ends up with Eta_g_s = 1.
            If Not TERMOLOG.Strumenti.Programma.isNumero(cSI_H.outETA.Eta_g_s) Then cSI_H.outETA.Eta_g_s = 1

            If AbilitaTXT Then swrScrivi.WriteLine("Eta_g_d: " & cSI_H.outETA.Eta_g_d)
            If AbilitaTXT Then swrScrivi.WriteLine("Eta_g_s: " & cSI_H.outETA.Eta_g_s)
            If AbilitaTXT Then swrScrivi.WriteLine("")

        Next

        ' Closed here because the next routine reassigns the same field to a new file.
        If AbilitaTXT Then
            'Chiude il file e libera la memoria
            swrScrivi.Close()
        End If

    End Sub

    ''' <summary>
    ''' For each heated zone, checks that every room's heating-service ventilation is mechanical and
    ''' of the climate-controlled type. If so, sums the qve_x flows of all direct and indirect flows
    ''' and adds a monthly ventilation term to Qprimo. Otherwise only a trace line is written and
    ''' the zone's results stay unchanged.
    ''' </summary>
    Private Sub Epix5_H_Infiltrazione()

        On Error Resume Next

        Dim Nome As String

        If AbilitaTXT Then
            'apertura/creazione file
            Nome = CreaNomeTxt_2013("H_Infiltrazione", False)
            swrScrivi = New System.IO.StreamWriter(Nome & ".txt", False)
        End If

        '********************************************************************************************
        '******************************************************
        'infiltrazioni in HP
        '******************************************************
        'ATTENZIONE IL CALCOLO VIENE EFFETTUATO PER LE ZRISCALDATE IN ZoneRiscaldate. NON LO FACCIO PER LE ALTRE

        '        0,34 × Vv × (Tri-Te) × Durata = (1/3) × Vv × (Tri-Te) × Durata = A [m3,°C,s]

        '........................................................................................
        'CALCOLO PER TUTTI I SERVIZI IN HP
        For Each cZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If AbilitaTXT Then
                swrScrivi.WriteLine("Zona riscaldata: " & cZR.Descrizione)
            End If

            'devo verificare che la ventilazione stazionaria sia solo meccanica con metodo 2 per essere analitico
            Dim RV_MH_A As Boolean = True
            ' Reset for each zone; it collects flows from all rooms of the zone, not from a single
            ' room.
            Dim qv_mec_totale As Double = 0

            'verifico se tutte le portate di ventilazione del locale siano dirette o indirette meccanica totali.
            For Each cLoc As TERMOLOG.Archivi.Edificio.clLocale_11300 In cZR.collLocali

                ' Takes the heating entry among the room's per-service ventilation settings; the
                ' cooling routine queries the cooling entry instead.
                Dim objHp As TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio = cLoc.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                If objHp.boolVentilazioneMeccanica Then
                    If objHp.boolHoPortataDiretta Then
                        ' One direct flow of another type makes the whole zone use the simplified
                        ' path, and Exit For leaves the room loop at once.
                        If objHp.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione <> clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                            RV_MH_A = False
                            Exit For
                        End If
                        ' A flow is added only after its type check passes, so the total contains
                        ' qualifying flows only.
                        qv_mec_totale += objHp.PortataDiretta.PortataMeccanica.outVENT.qve_x
                    End If

                    If objHp.boolHoPortateIndirette Then
                        For Each objpi As TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta In objHp.collPortateIndirette
                            If objpi.PortataMeccanica.cmbTipologiaVentilazione <> clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                                RV_MH_A = False
                                ' This Exit For leaves only the indirect-flow loop. The room loop
                                ' goes on, but with the flag already False the total is never
                                ' used.
                                Exit For
                            End If
                            qv_mec_totale += objpi.PortataMeccanica.outVENT.qve_x
                        Next
                    End If
                Else
                    ' A room without mechanical ventilation for heating is enough to disqualify
                    ' the zone.
                    RV_MH_A = False
                    Exit For
                End If
            Next


            If RV_MH_A Then
                'calcolo analitico
                If AbilitaTXT Then
                    swrScrivi.WriteLine("La zona HA tutte le portate MECCANICHE e con Tipologia Ventilazione = Ventilazione_meccanica_controllata_impianto_climatizzazione")
                End If
                For num_mese As Short = 0 To 11
                    ' Months without heating days are skipped, so their Qa_x and Qprimo keep
                    ' whatever they held before.
                    If cZR.outINV.ggMeseRiscaldamento(num_mese) > 0 Then
                        'tabula
                        cZR.outFABB_IDEALE_H.Qa_x(num_mese) = CapacitaTermicaVolumica_Aria * qv_mec_totale * (cZR.TempIntRiscaldamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(num_mese)) * cZR.outDURATE_2013.Durata_RISCALDAMENTO(num_mese)
                        ' Added to the existing Qprimo rather than assigned, so Qprimo must
                        ' already hold the month's other terms.
                        cZR.outFABB_IDEALE_H.Qprimo(num_mese) = (cZR.outFABB_IDEALE_H.Qprimo(num_mese) + cZR.outFABB_IDEALE_H.Qa_x(num_mese))
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Mese: " & MonthName(num_mese + 1))
                        End If
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Qa_x:" & cZR.outFABB_IDEALE_H.Qa_x(num_mese))
                        End If
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Qprimo:" & cZR.outFABB_IDEALE_H.Qprimo(num_mese))
                        End If
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("")
                        End If
                    End If
                Next
            Else
                'calcolo semplificato
                If AbilitaTXT Then
                    ' The simplified case only writes to the trace; no Qa_x is set and Qprimo is
                    ' left as it was.
                    swrScrivi.WriteLine("La zona NON ha tutte le portate MECCANICHE e con Tipologia Ventilazione = Ventilazione_meccanica_controllata_impianto_climatizzazione")
                End If
                If AbilitaTXT Then
                    swrScrivi.WriteLine("")
                End If
            End If
        Next

        If AbilitaTXT Then
            'Chiude il file e libera la memoria
            swrScrivi.Close()
        End If

        ' Advances the progress bar by one step without passing its maximum, then shows the
        ' heating-infiltration status text.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            ' The parent is repainted only for bar types other than the two named here.
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_infiltrazione_Riscalda
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the heating routine, but for cooled zones. It uses the cooling ventilation
    ''' entry, months with cooling days, the cooling duration and outdoor minus indoor temperature,
    ''' and accumulates into the cooling Qa_x and Qprimo.
    ''' </summary>
    Private Sub Epix5_C_Infiltrazione()

        On Error Resume Next

        Dim Nome As String


        If AbilitaTXT Then
            'apertura/creazione file
            Nome = CreaNomeTxt_2013("C_Infiltrazione", False)
            swrScrivi = New System.IO.StreamWriter(Nome & ".txt", False)
        End If

        '********************************************************************************************
        '******************************************************
        'CALCOLO ANALITICO IN CR
        '******************************************************
        'ATTENZIONE IL CALCOLO VIENE EFFETTUATO PER LE ZRAFFRESCATE IN ZoneRaffrescate. NON LO FACCIO PER LE ALTRE

        '        0,34 × Vv × (Tri-Te) × Durata = (1/3) × Vv × (Tri-Te) × Durata = A [m3,°C,s]


        '........................................................................................
        'CALCOLO PER TUTTI I SERVIZI IN CR
        For Each cZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
            If AbilitaTXT Then
                swrScrivi.WriteLine("Zona raffrescata: " & cZR.Descrizione)
            End If

            'devo verificare che la ventilazione stazionaria sia solo meccanica con metodo 2 per essere analitico
            Dim RV_MC_A As Boolean = True
            Dim qv_mec_totale As Double = 0

            'verifico se tutte le portate di ventilazione del locale siano dirette o indirette meccanica totali.
            For Each cLoc As TERMOLOG.Archivi.Edificio.clLocale_11300 In cZR.collLocali

                ' The cooling entry is read here. The variable name is shared with the heating
                ' routine, but the object is the cooling service.
                Dim objHp As TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio = cLoc.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                If objHp.boolVentilazioneMeccanica Then
                    If objHp.boolHoPortataDiretta Then
                        If objHp.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione <> clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                            RV_MC_A = False
                            Exit For
                        End If
                        qv_mec_totale += objHp.PortataDiretta.PortataMeccanica.outVENT.qve_x
                    End If

                    If objHp.boolHoPortateIndirette Then
                        For Each objpi As TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta In objHp.collPortateIndirette
                            If objpi.PortataMeccanica.cmbTipologiaVentilazione <> clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                                RV_MC_A = False
                                Exit For
                            End If
                            qv_mec_totale += objpi.PortataMeccanica.outVENT.qve_x
                        Next
                    End If
                Else
                    RV_MC_A = False
                    Exit For
                End If
            Next


            If RV_MC_A Then
                'calcolo analitico
                If AbilitaTXT Then
                    swrScrivi.WriteLine("La zona HA tutte le portate MECCANICHE e con Tipologia Ventilazione = Ventilazione_meccanica_controllata_impianto_climatizzazione")
                End If
                For num_mese As Short = 0 To 11
                    If cZR.outINV.ggMeseRaffrescamento(num_mese) > 0 Then
                        'tabula
                        cZR.outFABB_IDEALE_C.Qa_x(num_mese) = CapacitaTermicaVolumica_Aria * qv_mec_totale * (progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(num_mese) - cZR.TempIntRaffrescamento) * cZR.outDURATE_2013.Durata_RAFFRESCAMENTO(num_mese)
                        cZR.outFABB_IDEALE_C.Qprimo(num_mese) = (cZR.outFABB_IDEALE_C.Qprimo(num_mese) + cZR.outFABB_IDEALE_C.Qa_x(num_mese))
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Mese: " & MonthName(num_mese + 1))
                        End If
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Qa_x:" & cZR.outFABB_IDEALE_C.Qa_x(num_mese))
                        End If
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("QprimoC:" & cZR.outFABB_IDEALE_C.Qprimo(num_mese))
                        End If
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("")
                        End If
                    End If
                Next
            Else
                'calcolo semplificato
                If AbilitaTXT Then
                    swrScrivi.WriteLine("La zona NON ha tutte le portate MECCANICHE e con Tipologia Ventilazione = Ventilazione_meccanica_controllata_impianto_climatizzazione")
                End If
                If AbilitaTXT Then
                    swrScrivi.WriteLine("")
                End If
            End If
        Next

        If AbilitaTXT Then
            'Chiude il file e libera la memoria
            swrScrivi.Close()
        End If

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Resources.Calcolo_infiltrazione_Raffresc
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' For every cooled month, sets the duct's surrounding temperature Tetae_k according to where
    ''' the duct runs, and copies the system's supply-air temperature into Teta_int_d. The duct
    ''' object is updated in place through its OUT arrays.
    ''' </summary>
    Private Sub Epix5_C_Calcola_TuboAria_Analitico_Tetae_k_Tetae_t_Teta_int_d(ByRef swrScrivi As System.IO.StreamWriter, ByRef tubo As TERMOLOG.Archivi.clTubazione_Aria, SI_C As cl_SistemaImpiantistico_C)

        On Error Resume Next

        For num_mese As Integer = 0 To 11

            If progettoCorrente.MeseRaffrescato(num_mese) Then

                If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(num_mese + 1))


                Select Case tubo.Disposizione

                    Case clTubazione_Aria.E_Disposizione.a_vista

                        ' An exposed duct sees the monthly mean outdoor temperature directly.
                        tubo.OUT.Tetae_k(num_mese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(num_mese)

                    Case clTubazione_Aria.E_Disposizione.su_tetto

                        ' A roof duct first gets a sun-raised temperature: outdoor plus Alfa times
                        ' total horizontal irradiation times the Rse for that placement. Example:
                        ' 25, Alfa 0.6, irradiation 200 and Rse 0.04 give 25 + 4.8 = 29.8. Tetae_k
                        ' is then the mean of outdoor and that value, 27.4.
                        tubo.OUT.Tetae_t(num_mese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(num_mese) + tubo.Alfa * (progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(num_mese) + progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(num_mese)) * TERMOLOG.Archivi.clTubazione_Aria.Rse(tubo.Disposizione)
                        tubo.OUT.Tetae_k(num_mese) = (progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(num_mese) + tubo.OUT.Tetae_t(num_mese)) / 2


                    Case clTubazione_Aria.E_Disposizione.in_traccia_all_interno_di_superficie_controterra, clTubazione_Aria.E_Disposizione.in_traccia_in_aderenza_su_superficie_controterra

                        ' Ducts in traces against ground-contact surfaces take the monthly
                        ' internal temperature of the unheated zone or sunspace found by
                        ' ID_ZNR_Serra.
                        tubo.OUT.Tetae_k(num_mese) = ZoneNON_e_SerreSolari.Find(tubo.ID_ZNR_Serra).outINV_ZNR_Serra.Temperatura_MediaMensile_Interna(num_mese)

                End Select


                ' Tetae_t is written for every placement, but only the roof case sets it, so other
                ' placements show whatever the array already holds.
                If AbilitaTXT Then swrScrivi.WriteLine("Tetae,t: " & tubo.OUT.Tetae_t(num_mese))
                If AbilitaTXT Then swrScrivi.WriteLine("Tetae,k: " & tubo.OUT.Tetae_k(num_mese))


                ' The supply temperature is a single system value, so it is the same in every
                ' cooled month.
                tubo.OUT.Teta_int_d(num_mese) = SI_C.Aeraulico_TemperaturaImmissioneAria

                If AbilitaTXT Then swrScrivi.WriteLine("Teta_int_d: " & tubo.OUT.Teta_int_d(num_mese))
                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If
        Next

    End Sub

    ''' <summary>
    ''' Simplified duct path: for every cooled month, picks the surrounding temperature Teta_e, then
    ''' reads Fil_d from one of four cooling tables, chosen by placement and keyed by Teta_e and the
    ''' inner diameter.
    ''' </summary>
    Private Sub Epix5_C_Calcola_TuboAria_Semplificato_Teta_e_Fil_d(ByRef swrScrivi As System.IO.StreamWriter, ByRef tubo As TERMOLOG.Archivi.clTubazione_Aria)

        On Error Resume Next

        For num_mese As Integer = 0 To 11

            If progettoCorrente.MeseRaffrescato(num_mese) Then

                If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(num_mese + 1))

                Select Case tubo.Disposizione
                    ' Unlike the analytic path, roof ducts here use the plain outdoor mean with no
                    ' solar term, so any difference between placements comes only from the table.
                    Case clTubazione_Aria.E_Disposizione.a_vista, clTubazione_Aria.E_Disposizione.su_tetto
                        tubo.OUT.Teta_e(num_mese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(num_mese)
                    Case clTubazione_Aria.E_Disposizione.in_traccia_all_interno_di_superficie_controterra, clTubazione_Aria.E_Disposizione.in_traccia_in_aderenza_su_superficie_controterra
                        tubo.OUT.Teta_e(num_mese) = ZoneNON_e_SerreSolari.Find(tubo.ID_ZNR_Serra).outINV_ZNR_Serra.Temperatura_MediaMensile_Interna(num_mese)
                End Select

                If AbilitaTXT Then swrScrivi.WriteLine("Teta_e: " & tubo.OUT.Teta_e(num_mese))

                '/**********************************************************************************************************/
                Select Case tubo.Disposizione
                    ' Exposed, roof, in-trace inside and in-trace adjoining placements map to
                    ' tables A12, A13, A10 and A11 respectively. A placement not listed leaves
                    ' Fil_d unchanged.
                    Case clTubazione_Aria.E_Disposizione.a_vista
                        tubo.OUT.Fil_d(num_mese) = clFunzioni_11300.RAFFRESCAMENTO_ProspettoA12_Fil_d(tubo.OUT.Teta_e(num_mese), tubo.DiametroInterno)
                    Case clTubazione_Aria.E_Disposizione.su_tetto
                        tubo.OUT.Fil_d(num_mese) = clFunzioni_11300.RAFFRESCAMENTO_ProspettoA13_Fil_d(tubo.OUT.Teta_e(num_mese), tubo.DiametroInterno)
                    Case clTubazione_Aria.E_Disposizione.in_traccia_all_interno_di_superficie_controterra
                        tubo.OUT.Fil_d(num_mese) = clFunzioni_11300.RAFFRESCAMENTO_ProspettoA10_Fil_d(tubo.OUT.Teta_e(num_mese), tubo.DiametroInterno)
                    Case clTubazione_Aria.E_Disposizione.in_traccia_in_aderenza_su_superficie_controterra
                        tubo.OUT.Fil_d(num_mese) = clFunzioni_11300.RAFFRESCAMENTO_ProspettoA11_Fil_d(tubo.OUT.Teta_e(num_mese), tubo.DiametroInterno)
                End Select


                If AbilitaTXT Then swrScrivi.WriteLine("Fil_d: " & tubo.OUT.Fil_d(num_mese))


                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If

        Next

    End Sub

    ''' <summary>
    ''' Piecewise-linear interpolation between anchor values at 0, 10, …, 70; each slope is the step
    ''' to the next anchor divided by 10. Example: 15 gives 0.00986 + 5 × 0.00926 / 10 = 0.01449.
    ''' </summary>
    Private Function Epix5_Generazione_B3_MH2OFlSat(ByVal teta_fl As Double) As Double
        On Error Resume Next


        ' Each band includes its upper bound, so 10 falls in the first band and gives 0.00986 from
        ' either side. A NaN input fails every comparison, and the function then returns its
        ' default of 0.
        If teta_fl >= 0 And teta_fl <= 10 Then
            Epix5_Generazione_B3_MH2OFlSat = (0.00493 + (teta_fl - 0) * 0.00493 / 10)
        ElseIf teta_fl > 10 And teta_fl <= 20 Then
            Epix5_Generazione_B3_MH2OFlSat = (0.00986 + (teta_fl - 10) * 0.009260000000000001 / 10)
        ElseIf teta_fl > 20 And teta_fl <= 30 Then
            Epix5_Generazione_B3_MH2OFlSat = (0.01912 + (teta_fl - 20) * 0.016089999999999997 / 10)
        ElseIf teta_fl > 30 And teta_fl <= 40 Then
            Epix5_Generazione_B3_MH2OFlSat = (0.03521 + (teta_fl - 30) * 0.028100000000000007 / 10)
        ElseIf teta_fl > 40 And teta_fl <= 50 Then
            Epix5_Generazione_B3_MH2OFlSat = (0.06331 + (teta_fl - 40) * 0.04788999999999999 / 10)
        ElseIf teta_fl > 50 And teta_fl <= 60 Then
            Epix5_Generazione_B3_MH2OFlSat = (0.1112 + (teta_fl - 50) * 0.08630000000000002 / 10)
        ElseIf teta_fl > 60 And teta_fl <= 70 Then
            Epix5_Generazione_B3_MH2OFlSat = (0.1975 + (teta_fl - 60) * 0.16209999999999997 / 10)

        ElseIf teta_fl < 0 Then
            ' Below 0 the first segment is extended, so -10 gives 0.00493 - 0.00493 = 0, and
            ' colder inputs give negative results.
            Epix5_Generazione_B3_MH2OFlSat = (0.00493 + (teta_fl - 0) * 0.00493 / 10)
        ElseIf teta_fl > 70 Then
            ' Above 70 the 60–70 segment is extended, so 80 gives 0.1975 + 20 × 0.01621 = 0.5217.
            Epix5_Generazione_B3_MH2OFlSat = (0.1975 + (teta_fl - 60) * 0.16209999999999997 / 10)

        End If

    End Function

    ''' <summary>
    ''' Same breakpoints, slopes and extrapolation as the previous function, applied to the air
    ''' temperature argument, so both return equal results for equal inputs.
    ''' </summary>
    Private Function Epix5_Generazione_B3_MH2OAirSat(ByVal teta_air As Double) As Double
        On Error Resume Next

        If teta_air >= 0 And teta_air <= 10 Then
            Epix5_Generazione_B3_MH2OAirSat = (0.00493 + (teta_air - 0) * 0.00493 / 10)
        ElseIf teta_air > 10 And teta_air <= 20 Then
            Epix5_Generazione_B3_MH2OAirSat = (0.00986 + (teta_air - 10) * 0.009260000000000001 / 10)
        ElseIf teta_air > 20 And teta_air <= 30 Then
            Epix5_Generazione_B3_MH2OAirSat = (0.01912 + (teta_air - 20) * 0.016089999999999997 / 10)
        ElseIf teta_air > 30 And teta_air <= 40 Then
            Epix5_Generazione_B3_MH2OAirSat = (0.03521 + (teta_air - 30) * 0.028100000000000007 / 10)
        ElseIf teta_air > 40 And teta_air <= 50 Then
            Epix5_Generazione_B3_MH2OAirSat = (0.06331 + (teta_air - 40) * 0.04788999999999999 / 10)
        ElseIf teta_air > 50 And teta_air <= 60 Then
            Epix5_Generazione_B3_MH2OAirSat = (0.1112 + (teta_air - 50) * 0.08630000000000002 / 10)
        ElseIf teta_air > 60 And teta_air <= 70 Then
            Epix5_Generazione_B3_MH2OAirSat = (0.1975 + (teta_air - 60) * 0.16209999999999997 / 10)

        ElseIf teta_air < 0 Then
            Epix5_Generazione_B3_MH2OAirSat = (0.00493 + (teta_air - 0) * 0.00493 / 10)
        ElseIf teta_air > 70 Then
            Epix5_Generazione_B3_MH2OAirSat = (0.1975 + (teta_air - 60) * 0.16209999999999997 / 10)

        End If

    End Function

#End Region

End Class
