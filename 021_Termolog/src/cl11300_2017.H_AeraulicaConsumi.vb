' Computes, month by month, the heating quantities of air-based distribution systems and their air
' handling units, and writes a text log of the steps through swrScriviTXT. Each branch result is
' stored on the branch and also added into its heated zone and into the owning system, so those
' zone and system arrays must start at zero. The secondary input-demand step fills the system's
' Qd_in_sc and Qd_in. The primary step then overwrites Qd_in with Qd_in_pr, and the primary
' electrical step reads that Qd_in, so the three must run in that order. The air handling unit
' step reads a recuperator outlet temperature that it fills earlier in the same pass, and leaves
' efficiency interpolation to the last function.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Adds the secondary transmission loss to each active branch's demand Qhr, then copies each
    ''' system's total into Qd_in. Only months flagged as heated are written; other months keep
    ''' whatever they already held.
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Aeraulica_Secondaria_Fabbisogno_Ingresso_Sistema()
        ' With On Error Resume Next, a statement that raises an error is skipped and execution
        ' resumes at the next statement, so the method does not stop part way and its log is still
        ' written.
        On Error Resume Next


        AggiornaStato(My.Resources.Calcolo_perdite_e_recuperi_dis4)

        Dim SB As New System.Text.StringBuilder
        ' Only aeraulic systems are processed. For each one, every heated zone is scanned for the
        ' branches that are active in the current plant state and belong to this system, so a zone
        ' without such branches contributes nothing.
        For Each SIH As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO)

            For Each ZR In ZoneRiscaldate
                For Each RAM In ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).PerSI(SIH.GUID)

                    SB.AppendLine("Sistema impiantistico: " & SIH.Nome & "Zona riscaldata: " & ZR.Descrizione & " - Ramificazione: " & RAM.Nome)

                    For m As Int16 = 0 To 11
                        If progettoCorrente.MeseRiscaldato(m) Then
                            SB.Append("Mese: ")
                            SB.AppendLine(MonthName(m + 1))

                            'Qd_in_sc = Qhr + Q_d_sc_trasmissione
                            RAM.outDISAria_2013.Qd_in_sc(m) = RAM.outFABB_EFF_H_2013.Qhr(m) + RAM.outDISAria_2013.Ql_d_sc_trasmissione(m)

                            SB.Append("Qd_in_sc: ")
                            SB.AppendLine(RAM.outDISAria_2013.Qd_in_sc(m))

                            'metto anche il risultato nella zona riscaldata
                            ZR.outDISAria_H_2013.Qd_in_sc(m) += RAM.outDISAria_2013.Qd_in_sc(m)
                            ' Zone and system totals use +=, so with two branches of 400 and 250
                            ' in January the system's Qd_in_sc(0) becomes 650 only if it started
                            ' at 0.
                            SIH.outDISAria.Qd_in_sc(m) += RAM.outDISAria_2013.Qd_in_sc(m)

                            SB.AppendLine(String.Empty)
                        End If
                    Next
                    SB.AppendLine(String.Empty)

                Next
                SB.AppendLine(String.Empty)
            Next

        Next

        ' This second pass runs only after every branch has been summed. At this stage the
        ' system's input demand equals the secondary demand alone; the primary step later replaces
        ' Qd_in.
        For Each SIH As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO)
            SB.Append("Sistema impiantistico: ")
            SB.AppendLine(SIH.Nome)
            For m As Integer = 0 To 11
                If progettoCorrente.MeseRiscaldato(m) Then

                    SB.Append("Mese: ")
                    SB.AppendLine(MonthName(m + 1))

                    SIH.outDISAria.Qd_in(m) = SIH.outDISAria.Qd_in_sc(m)
                    SB.Append("Qd_in = Qd_in_sc: ")
                    SB.AppendLine(SIH.outDISAria.Qd_in(m))
                    SB.AppendLine(String.Empty)
                End If
            Next
            SB.AppendLine(String.Empty)
        Next

        ' The log for this step is written once, under a fixed name, after both passes.
        swrScriviTXT("H_Distribuzione_Aeraulica_Secondaria_Fabbisogno_Ingresso_Sistema", SB.ToString)
        SB.Clear()
        SB = Nothing

    End Sub
    ''' <summary>
    ''' Adds the system's primary transmission loss to the secondary demand summed by the previous
    ''' step and makes that the new Qd_in, so it must run after that step. Example: Qd_in_sc 650 and
    ''' Ql_d_pr_trasmissione 50 give a Qd_in_pr and Qd_in of 700.
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Aeraulica_Primaria_Fabbisogno_Ingresso_Sistema()
        On Error Resume Next


        AggiornaStato(My.Resources.Calcolo_fabbisogno_ingresso_si0)
        Dim SB As New System.Text.StringBuilder
        For Each SIH As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO)
            SB.Append("Sistema impiantistico: ")
            SB.AppendLine(SIH.Nome)
            For m As Integer = 0 To 11
                If progettoCorrente.MeseRiscaldato(m) Then
                    SB.Append("Mese:")
                    SB.AppendLine(MonthName(m + 1))

                    SIH.outDISAria.Qd_in_pr(m) = SIH.outDISAria.Qd_in_sc(m) + SIH.outDISAria.Ql_d_pr_trasmissione(m)

                    SB.Append("Qd_in_sc: ")
                    SB.AppendLine(SIH.outDISAria.Qd_in_sc(m))
                    SB.Append("Ql_d_pr_trasmissione: ")
                    SB.AppendLine(SIH.outDISAria.Ql_d_pr_trasmissione(m))

                    ' Overwrites the value set by the secondary step. This Qd_in is what the
                    ' primary electrical step divides by duration and design power.
                    SIH.outDISAria.Qd_in(m) = SIH.outDISAria.Qd_in_pr(m)
                    SB.Append("Qd_in: ")
                    SB.AppendLine(SIH.outDISAria.Qd_in(m))
                    SB.AppendLine(String.Empty)
                End If
            Next
            SB.AppendLine(String.Empty)
        Next
        swrScriviTXT("H_Distribuzione_Aeraulica_Primaria_Fabbisogno_Ingresso_Sistema", SB.ToString)
        SB.Clear()
        SB = Nothing
    End Sub
    ''' <summary>
    ''' Computes each branch's auxiliary electricity as its auxiliary power times the load factor
    ''' fc_ve of the mechanical airflow it serves times the zone heating duration, then sums the
    ''' result into the zone and the system.
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Aeraulica_Secondaria_Consumi_Elettrici()
        On Error Resume Next


        AggiornaStato(My.Resources.Calcolo_perdite_e_recuperi_dis0)

        Dim SB As New System.Text.StringBuilder
        ' Filled in the lookup call below and printed in the log next to the fc_ve that was found.
        Dim GUID_Locale As String = ""
        Dim FC_Ve As Double = 0.0#
        Dim LocaleServitoConVentMeccanica As Edificio.clLocale_Ventilazione_PortataMeccanica

        For Each SIH As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO)
            For Each ZR In ZoneRiscaldate
                For Each RAM As cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).PerSI(SIH.GUID)

                    SB.AppendLine("Sistema impiantistico: " & SIH.Nome & "Zona riscaldata: " & ZR.Descrizione & " - Ramificazione: " & RAM.Nome)

                    'preparo fc_ve
                    FC_Ve = 0.0#
                    ' Only the first linked mechanical flow (index 0) supplies fc_ve. With an
                    ' empty list a grave calculation error is recorded and FC_Ve stays 0. If the
                    ' lookup returns Nothing, no error is added but FC_Ve also stays 0, so in both
                    ' cases Qaux_d_sc is 0 for every month.
                    If RAM.listaGUID_PortateAriaMeccaniche.Count > 0 Then
                        LocaleServitoConVentMeccanica = ZR.Get_PortataMeccanicaByGUID(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, RAM.listaGUID_PortateAriaMeccaniche(0), GUID_Locale)
                        If Not LocaleServitoConVentMeccanica Is Nothing Then
                            SB.Append("1° Portata meccanica servita da questo SI [" & GUID_Locale & "] - fc_ve: ")
                            SB.AppendLine(LocaleServitoConVentMeccanica.outVENT.fc_ve)
                            SB.AppendLine(String.Empty)
                            FC_Ve = LocaleServitoConVentMeccanica.outVENT.fc_ve
                        End If
                    Else
                        ' The error goes into gestioneProblematiche, and processing continues with
                        ' the month loop of this same branch.
                        Dim Errore As New clErrore
                        Errore.Categoria = clErrore.E_CATEGORIA.EPIX
                        Errore.Descrizione = "Al sistema impiantistico '" & SIH.Codice + My.Resources._per_la_zona_riscaldata + ZR.Descrizione & "' non è collegata nessuna portata meccanica."
                        Errore.Suggerimento = String.Empty
                        Errore.Grave = True
                        Errore.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(Errore)
                        Errore = Nothing
                    End If

                    'ora cacolo Q_aux_d_sc
                    For m As Int16 = 0 To 11
                        If progettoCorrente.MeseRiscaldato(m) Then
                            SB.Append("Mese: ")
                            SB.AppendLine(MonthName(m + 1))

                            ' Example: auxiliary power 0.1, fc_ve 0.6 and a January duration of
                            ' 500 give Qaux_d_sc(0) = 0.1 × 0.6 × 500 = 30. FC_Ve is reset to 0
                            ' before each branch, so one branch's factor never carries over to the
                            ' next.
                            RAM.outDISAria_2013.Qaux_d_sc(m) = RAM.PotenzeAusiliariSistemaDistribuzione_sc * FC_Ve * ZR.outDURATE_2013.Durata_RISCALDAMENTO(m)

                            SB.Append("Qaux_d_sc: ")
                            SB.AppendLine(RAM.outDISAria_2013.Qaux_d_sc(m))

                            'metto anche il risultato nella zona riscaldata
                            ZR.outDISAria_H_2013.Qaux_d_sc(m) += RAM.outDISAria_2013.Qaux_d_sc(m)
                            ' Accumulated like the demand totals, so the zone and system arrays
                            ' need to start at zero for the sums to be correct.
                            SIH.outDISAria.Qaux_d_sc(m) += RAM.outDISAria_2013.Qaux_d_sc(m)

                            SB.AppendLine(String.Empty)
                        End If
                    Next

                    SB.AppendLine(String.Empty)
                Next

                SB.AppendLine(String.Empty)
            Next
        Next
        LocaleServitoConVentMeccanica = Nothing

        swrScriviTXT("H_Distribuzione_Aeraulica_Secondaria_Consumi_Elettrici", SB.ToString)

        SB.Clear()
        SB = Nothing


    End Sub
    ''' <summary>
    ''' Computes primary auxiliary electricity per system. It derives a load factor from the input
    ''' demand and turns it into a speed factor. It then multiplies power, speed factor and
    ''' duration, and scales the result by a proportioning factor that is computed once per system
    ''' and cached.
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Aeraulica_Primaria_Consumi_Elettrici()
        On Error Resume Next


        AggiornaStato(My.Resources.Calcolo_perdite_e_recuperi_dis0)

        Dim SB As New System.Text.StringBuilder

        For Each SIH As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO)

            SB.Append("Sistema impiantistico: ")
            SB.AppendLine(SIH.Nome)

            For m As Int16 = 0 To 11

                ' Months are selected by the system's own heating duration instead of the
                ' heated-month flag. Requiring a duration above 0 also keeps the division by
                ' duration below from dividing by zero.
                If SIH.outDURATA.Durata_RISCALDAMENTO(m) > 0 Then

                    SB.Append("Mese: ")
                    SB.AppendLine(MonthName(m + 1))

                    'ora calcolo FC_aux_d_pr
                    SIH.outDISAria.FC_aux_d_pr(m) = If(SIH.outFI.Fi_des > 0, SIH.outDISAria.Qd_in(m) / SIH.outDURATA.Durata_RISCALDAMENTO(m) / SIH.outFI.Fi_des, 0)
                    ' FC_aux_d_pr is the input demand divided by duration and then by design
                    ' power, or 0 when Fi_des is not positive. Qd_in 1000, duration 100 and Fi_des
                    ' 20 give 0.5.
                    SB.Append("FC_aux_d_pr: ")
                    SB.AppendLine(SIH.outDISAria.FC_aux_d_pr(m))

                    'calcolo FV_d_pr
                    Select Case SIH.DistribuzioneIdronica.cmbTipoVelocita
                        ' cmbTipoVelocita 0 keeps the speed factor at 1 whatever the load, and 1
                        ' makes it follow FC_aux_d_pr (0.5 in the example). Any other value leaves
                        ' FV_pr(m) as it was.
                        Case 0
                            'velocità costante 
                            SIH.outDISAria.FV_pr(m) = 1
                        Case 1
                            'velocità variabile
                            SIH.outDISAria.FV_pr(m) = SIH.outDISAria.FC_aux_d_pr(m)
                    End Select
                    SB.Append("FV_pr: ")
                    SB.AppendLine(SIH.outDISAria.FV_pr(m))

                    'ora calcolo Qaux_d_pr
                    SIH.outDISAria.Qaux_d_pr(m) = SIH.DistribuzioneIdronica.PA_SistemaDistribuzione * SIH.outDISAria.FV_pr(m) * SIH.outDURATA.Durata_RISCALDAMENTO(m)

                    'come prodotto per il fattore di proporzione sistema  
                    Dim FattoreDiProporzioneSistema As Double
                    ' fattoreDiProporzionamento_sistema is keyed by system GUID. The first month
                    ' that needs a system's factor computes and stores it; later months and later
                    ' calls reuse the stored value.
                    If fattoreDiProporzionamento_sistema.ContainsKey(SIH.GUID) Then
                        FattoreDiProporzioneSistema = fattoreDiProporzionamento_sistema.Item(SIH.GUID)
                    Else
                        FattoreDiProporzioneSistema = calcolaFattoreDiProporzioneSistema("", "H", SIH.GUID)
                        fattoreDiProporzionamento_sistema.Add(SIH.GUID, FattoreDiProporzioneSistema)
                    End If

                    SB.Append("Fattore di proporzione sistema: ")
                    SB.AppendLine(FattoreDiProporzioneSistema)

                    ' Worked numbers: PA 50, FV_pr 0.5 and duration 100 give 2500 before this
                    ' line, and a proportioning factor of 0.8 brings Qaux_d_pr to 2000.
                    SIH.outDISAria.Qaux_d_pr(m) *= FattoreDiProporzioneSistema
                    SB.Append("Qaux_d_pr: ")
                    SB.AppendLine(SIH.outDISAria.Qaux_d_pr(m))

                    SB.AppendLine(String.Empty)

                End If
            Next

            SB.AppendLine(String.Empty)
        Next

        swrScriviTXT("H_Distribuzione_Aeraulica_Primaria_Consumi_Elettrici", SB.ToString)
        SB.Clear()
        SB = Nothing

    End Sub
    ''' <summary>
    ''' For each aeraulic system that has an air handling unit in the existing state, fills the
    ''' unit's heating outputs for each enabled component: return fan, supply fan, heat recuperator,
    ''' pre/post heating and humidification. Each group writes to its own log.
    ''' </summary>
    Private Sub Epix8_H_UTA_Fabbisogno_Elettrico_Ventilatore()
        On Error Resume Next


        AggiornaStato(My.Resources.Calcolo_UTA_fabbisogno_elettri3)

        Dim SB_aspirazione As New System.Text.StringBuilder
        Dim SB_Mandata As New System.Text.StringBuilder
        Dim SB_RecuperoCalore As New System.Text.StringBuilder
        Dim SB_Postriscaldamento_umidificazione As New System.Text.StringBuilder

        Dim UTA As cl_UTA
        Dim TUB_principale_estrazione As clTubazione_Aria
        Dim TUB_principale_extraAria As clTubazione_Aria
        Dim DV_UTA_As As Double
        Dim Teta_out As Double
        ' Reused across systems and filled with the supply duct's monthly Teta_in values, which
        ' serve as the upper temperature in the Qh_risc_nd difference.
        Dim DV_UTA_ext(11) As Double
        Dim Portata_massima_umidificatore_condivisa As Double


        For Each SIH As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO)
            ' Both the presence check and the lookup use the existing-state key "STATODIFATTO". A
            ' system without a unit, or whose unit is not found, is skipped entirely.
            If Not Edificio.Get_SistemaImpiantistico_HaUTA(clDati.E_SINGOLO_SERVIZIO.H, SIH.GUID, "STATODIFATTO") Then Continue For
            UTA = Edificio.Get_UTA_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, SIH.GUID, "STATODIFATTO")
            If UTA Is Nothing Then Continue For

            ' Get_Tubo_Primario_Principale(False) gives the duct treated below as extraction, and
            ' (True) the one treated as supply, matching the log messages. Either can be Nothing,
            ' and each component block handles that case in its own way.
            TUB_principale_estrazione = SIH.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(False)
            TUB_principale_extraAria = SIH.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(True)

            If UTA.boolVentilatoreRipresa Then
                'Ventilatore di ripresa
                SB_aspirazione.AppendLine("Sistema impiantistico aeraulico: " & SIH.Nome & " - UTA: " & UTA.Nome)
                ' Fan energy per heated month is rated electrical power times the effective power
                ' percentage over 100 times the system heating duration, so 2 × 80 / 100 × 300
                ' gives 480.
                For m As Integer = 0 To 11
                    If progettoCorrente.MeseRiscaldato(m) Then

                        SB_aspirazione.Append("Mese:")
                        SB_aspirazione.AppendLine(MonthName(m + 1))

                        'Qve_el_ripresa
                        UTA.OUT_H.Qve_el_Ripresa(m) = UTA.VentilatoreRipresa_AssEle * (UTA.VentilatoreRipresa_PercPotenzaEffettiva / 100) * SIH.outDURATA.Durata_RISCALDAMENTO(m)
                        SB_aspirazione.Append("Qve_el_ripresa: ")
                        SB_aspirazione.AppendLine(UTA.OUT_H.Qve_el_Ripresa(m))

                        SB_aspirazione.AppendLine(String.Empty)
                    End If
                Next

                'VentilatoreRipresa_PercPortataEffettiva
                If TUB_principale_estrazione Is Nothing Then
                    SB_aspirazione.AppendLine("Problema: non ho trovato la tubazione principale di ESTRAZIONE!")
                    UTA.OUT_H.VentilatoreRipresa_PercPortataEffettiva = 0
                Else
                    ' Stored as a plain ratio of the duct's minimum flow to the fan's nominal
                    ' flow, not a percentage: 1800 over 2400 stores 0.75. Without an extraction
                    ' duct it is set to 0.
                    UTA.OUT_H.VentilatoreRipresa_PercPortataEffettiva = TUB_principale_estrazione.OUT.PortataMinima / UTA.VentilatoreRipresa_PortataNom
                End If
                SB_aspirazione.Append("VentilatoreRipresa_PercPortataEffettiva: ")
                SB_aspirazione.AppendLine(UTA.OUT_H.VentilatoreRipresa_PercPortataEffettiva)
                SB_aspirazione.AppendLine(String.Empty)

            End If

            If UTA.boolVentilatoreMandata Then
                'Ventilatore di mandata
                SB_Mandata.AppendLine("Sistema impiantistico aeraulico: " & SIH.Nome & " - UTA: " & UTA.Nome)
                ' Mirrors the return fan with the supply fan's own fields, using the supply duct
                ' for the flow ratio.
                For m As Integer = 0 To 11
                    If progettoCorrente.MeseRiscaldato(m) Then

                        SB_Mandata.Append("Mese:")
                        SB_Mandata.AppendLine(MonthName(m + 1))

                        'Qve_el_Mandata
                        UTA.OUT_H.Qve_el_Mandata(m) = UTA.VentilatoreMandata_AssEle * (UTA.VentilatoreMandata_PercPotenzaEffettiva / 100) * SIH.outDURATA.Durata_RISCALDAMENTO(m)
                        SB_Mandata.Append("Qve_el_Mandata: ")
                        SB_Mandata.AppendLine(UTA.OUT_H.Qve_el_Mandata(m))

                        SB_Mandata.AppendLine(String.Empty)
                    End If
                Next

                'VentilatoreMandata_PercPortataEffettiva
                If TUB_principale_extraAria Is Nothing Then
                    SB_Mandata.AppendLine("Problema: non ho trovato la tubazione principale di IMMISSIONE!")
                    UTA.OUT_H.VentilatoreMandata_PercPortataEffettiva = 0
                Else
                    UTA.OUT_H.VentilatoreMandata_PercPortataEffettiva = TUB_principale_extraAria.OUT.PortataMinima / UTA.VentilatoreMandata_PortataNom
                End If

                SB_Mandata.Append("VentilatoreMandata_PercPortataEffettiva: ")
                SB_Mandata.AppendLine(UTA.OUT_H.VentilatoreMandata_PercPortataEffettiva)
                SB_Mandata.AppendLine(String.Empty)


            End If

            If UTA.boolRecuperoCalore Then
                'recuperatore di calore
                SB_RecuperoCalore.AppendLine("Sistema impiantistico aeraulico: " & SIH.Nome & " - UTA: " & UTA.Nome)

                If TUB_principale_estrazione Is Nothing Then
                    SB_RecuperoCalore.AppendLine("Problema: non ho trovato la tubazione principale di ESTRAZIONE!")
                End If
                If TUB_principale_extraAria Is Nothing Then
                    SB_RecuperoCalore.AppendLine("Problema: non ho trovato la tubazione principale di IMMISSIONE!")
                End If

                ' With UNI EN 308 efficiencies, the nominal recuperator flow is divided by each
                ' duct's minimum flow and the declared values are interpolated. Otherwise the
                ' nominal percentage is lowered by 10 points, so 75 becomes 65.
                If UTA.boolRecuperoCalore_Rendimenti_secondo_UNI_EN_308 Then

                    'calcolo portata_immissione_normalizzata che è il rapporto tra PortataRecuperatore e PortataImmWT
                    Dim portata_immissione_normalizzata As Double = UTA.RecuperoCalore_PortataNom / TUB_principale_extraAria.OUT.PortataMinima
                    Dim portata_espulsione_normalizzata As Double = UTA.RecuperoCalore_PortataNom / TUB_principale_estrazione.OUT.PortataMinima
                    'calcolo il rendimento effettivo del recuperatore
                    UTA.OUT_H.EfficienzaEffettiva = Epix8_H_UTA_CalcolaEfficienzaEffettiva(UTA.RecuperoCalore_ValoriRendimenti, portata_immissione_normalizzata, portata_espulsione_normalizzata)

                Else
                    UTA.OUT_H.EfficienzaEffettiva = UTA.RecuperoCalore_PercEfficienzaNom - 10.0#
                End If

                SB_RecuperoCalore.Append("Efficienza Effettiva: ")
                SB_RecuperoCalore.AppendLine(UTA.OUT_H.EfficienzaEffettiva)
                SB_RecuperoCalore.AppendLine(String.Empty)

                ' The outlet temperature is the inlet plus the efficiency share of the gap to the
                ' extraction-side temperature: inlet 5, extraction 20 and efficiency 70 give 5 +
                ' 0.7 × 15 = 15.5. The inlet comes from Comune_Temperatura_MediaMensile_CALCOLO.
                For m As Integer = 0 To 11
                    If progettoCorrente.MeseRiscaldato(m) Then

                        SB_RecuperoCalore.Append("Mese:")
                        SB_RecuperoCalore.AppendLine(MonthName(m + 1))

                        'Teta_int_ext
                        UTA.OUT_H.Teta_int_ext(m) = TUB_principale_estrazione.OUT.Teta_out(m)

                        'Teta_in_re 
                        UTA.OUT_H.Teta_in_re(m) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(m)

                        'Teta_out_re
                        UTA.OUT_H.Teta_out_re(m) = UTA.OUT_H.Teta_in_re(m) + UTA.OUT_H.EfficienzaEffettiva / 100 * (UTA.OUT_H.Teta_int_ext(m) - UTA.OUT_H.Teta_in_re(m))

                        SB_RecuperoCalore.Append("Teta_int_ext: ")
                        SB_RecuperoCalore.AppendLine(UTA.OUT_H.Teta_int_ext(m))

                        SB_RecuperoCalore.Append("Teta_in_re: ")
                        SB_RecuperoCalore.AppendLine(UTA.OUT_H.Teta_in_re(m))

                        SB_RecuperoCalore.Append("Teta_out_re: ")
                        SB_RecuperoCalore.AppendLine(UTA.OUT_H.Teta_out_re(m))

                        SB_RecuperoCalore.AppendLine(String.Empty)
                    End If
                Next

            End If

            ' This block must stay after the recuperator block. When the unit also has a
            ' recuperator, it reads the Teta_out_re(m) filled above for the same month; otherwise
            ' it uses the municipality's Temperatura_MediaMensile_2013.
            If UTA.boolPrePostRiscaldamento Then
                'pre-postriscaldamento
                SB_Postriscaldamento_umidificazione.AppendLine("Sistema impiantistico aeraulico: " & SIH.Nome & " - UTA: " & UTA.Nome & " - pre-post Riscaldamento")


                If TUB_principale_estrazione Is Nothing Then
                    SB_Postriscaldamento_umidificazione.AppendLine(My.Resources.Problema_non_ho_trovato_la_tub)
                    DV_UTA_As = 0
                Else
                    ' The extraction duct's effective flow divided by 3600 feeds both Massa_aria
                    ' and Qh_risc_nd, so a missing duct makes both 0.
                    DV_UTA_As = TUB_principale_estrazione.OUT.PortataEffettiva / 3600
                End If

                If TUB_principale_extraAria Is Nothing Then
                    SB_Postriscaldamento_umidificazione.AppendLine("Problema: non ho trovato la tubazione principale di IMMISSIONE!")
                    Array.Clear(DV_UTA_ext, 0, 12)
                Else
                    ' Clone gives DV_UTA_ext its own copy, so it does not share the duct's Teta_in
                    ' array. When the supply duct is missing, all 12 entries are cleared instead,
                    ' so values left from a previous system are not reused.
                    DV_UTA_ext = CType(TUB_principale_extraAria.OUT.Teta_in.Clone(), Double())
                End If

                For m As Integer = 0 To 11
                    If progettoCorrente.MeseRiscaldato(m) Then

                        SB_Postriscaldamento_umidificazione.Append("Mese:")
                        SB_Postriscaldamento_umidificazione.AppendLine(MonthName(m + 1))

                        'calcolo della portata massica
                        UTA.OUT_H.Massa_aria(m) = DV_UTA_As * SIH.outDURATA.Durata_RISCALDAMENTO(m) * 1000000

                        'calcolo di qh_risc_nd
                        'flag recuperatore attivo ?
                        If UTA.boolRecuperoCalore Then
                            Teta_out = UTA.OUT_H.Teta_out_re(m)
                        Else
                            Teta_out = progettoCorrente.istanzaComune.Temperatura_MediaMensile_2013(m)
                        End If


                        'la CMC + la Vas di estrazione 
                        UTA.OUT_H.Qh_risc_nd(m) =
                              CapacitaTermicaVolumica_Aria *
                              DV_UTA_As *
                              (DV_UTA_ext(m) - Teta_out) *
                              SIH.outDURATA.Durata_RISCALDAMENTO(m)


                        ' Qh_risc_nd is volumetric heat capacity × flow × (DV_UTA_ext − Teta_out)
                        ' × duration, so a Teta_out above DV_UTA_ext makes the difference, and the
                        ' result, negative.
                        SB_Postriscaldamento_umidificazione.Append("Massa_aria [Kg]: ")
                        SB_Postriscaldamento_umidificazione.AppendLine(UTA.OUT_H.Massa_aria(m))

                        SB_Postriscaldamento_umidificazione.Append("Qh_risc_nd: ")
                        SB_Postriscaldamento_umidificazione.AppendLine(UTA.OUT_H.Qh_risc_nd(m))

                        SB_Postriscaldamento_umidificazione.AppendLine(String.Empty)
                    End If
                Next

            End If

            If UTA.boolUmidificazione Then
                'umidificamento


                SB_Postriscaldamento_umidificazione.AppendLine("Sistema impiantistico aeraulico: " & SIH.Nome & " - UTA: " & UTA.Nome & " - umidificazione")

                ' Reset for each unit, then set to the largest SOMMA_Gwv_a_Gwv_Oc among heated
                ' zones that use this system and have humidification; zones sharing the unit are
                ' compared, not summed. If no zone qualifies it stays 0, and Qh_hum_el is 0.
                Portata_massima_umidificatore_condivisa = 0.0#
                For Each ZR In ZoneRiscaldate
                    If Not ZR.Get_Utilizza_Un_SI_H(SIH.GUID, StatoIMPIANTO_H) Then Continue For
                    If Not ZR.boolUmidificazione_Presente Then Continue For
                    SB_Postriscaldamento_umidificazione.AppendLine("Zona riscaldata con umidificazione che utilizza il SI H: " & ZR.Descrizione & " - SOMMA_Gwv_a_Gwv_Oc:" & ZR.outINV_UMDEUM.SOMMA_Gwv_a_Gwv_Oc) : SB_Postriscaldamento_umidificazione.AppendLine(String.Empty)
                    If ZR.outINV_UMDEUM.SOMMA_Gwv_a_Gwv_Oc > Portata_massima_umidificatore_condivisa Then Portata_massima_umidificatore_condivisa = ZR.outINV_UMDEUM.SOMMA_Gwv_a_Gwv_Oc
                Next


                ' Example: a maximum of 2000 and an efficiency of 90 give 0.7 × 2000 / 1000 / 0.9
                ' ≈ 1.556 per unit of duration, so a duration of 300 yields about 466.7.
                For m As Integer = 0 To 11
                    If progettoCorrente.MeseRiscaldato(m) Then

                        SB_Postriscaldamento_umidificazione.Append("Mese:")
                        SB_Postriscaldamento_umidificazione.AppendLine(MonthName(m + 1))

                        'calcolo di qhhumel
                        UTA.OUT_H.Qh_hum_el(m) = (0.7 * Portata_massima_umidificatore_condivisa / 1000) / (UTA.Umidificazione_EfficienzaUmidificatore / 100) * SIH.outDURATA.Durata_RISCALDAMENTO(m)

                        SB_Postriscaldamento_umidificazione.Append("Qh_hum_el: ")
                        SB_Postriscaldamento_umidificazione.AppendLine(UTA.OUT_H.Qh_hum_el(m))
                        SB_Postriscaldamento_umidificazione.AppendLine(String.Empty)
                    End If
                Next

            End If

        Next
        UTA = Nothing
        TUB_principale_estrazione = Nothing
        TUB_principale_extraAria = Nothing

        ' Each of the four logs is handed over even when no unit enabled that component, in which
        ' case its text is an empty string.
        swrScriviTXT("H_UTA_Fabbisogno_Elettrico_Ventilatore_Ripresa", SB_aspirazione.ToString)
        SB_aspirazione.Clear()
        SB_aspirazione = Nothing

        swrScriviTXT("H_UTA_Fabbisogno_Elettrico_Ventilatore_Mandata", SB_Mandata.ToString)
        SB_Mandata.Clear()
        SB_Mandata = Nothing

        swrScriviTXT("H_UTA_Recuperatore_di_Calore", SB_RecuperoCalore.ToString)
        SB_RecuperoCalore.Clear()
        SB_RecuperoCalore = Nothing

        swrScriviTXT("H_UTA_PreRiscaldamento_PostRiscaldamento_Umidificazione", SB_Postriscaldamento_umidificazione.ToString)
        SB_Postriscaldamento_umidificazione.Clear()
        SB_Postriscaldamento_umidificazione = Nothing


    End Sub
    ''' <summary>
    ''' Linearly interpolates the recuperator efficiency between declared values. The pair is picked
    ''' from Redimento by how the supply ratio P_imm and the exhaust ratio P_ext compare with each
    ''' other and with 1; entries 0 to 6 are read.
    ''' </summary>
    Private Function Epix8_H_UTA_CalcolaEfficienzaEffettiva(ByVal Redimento() As Double, ByVal P_imm As Double, P_ext As Double) As Double
        On Error Resume Next

        'se P_imm > 1.5 oppure P_imm < 0.67 è assegnato come caso limite il rendimento dichiarato per la portata concorde che li racchiude
        If P_imm <= 0.67 Then
            ' Outside the 0.67–1.5 range there is no interpolation: 0.5 returns Redimento(1) and
            ' 1.8 returns Redimento(2).
            Return Redimento(1)
        ElseIf P_imm >= 1.5 Then
            Return Redimento(2)
        End If

        'calcolo di un'interpolazione lineare x due punti x le portate limiti (0.67 e 1.5)
        Dim x As Double = P_imm 'nell'interpolazione lineare x
        Dim x1, x2 As Double    'nell'interpolazione lineare   
        Dim y1 As Double = 0.0# 'nell'interpolazione lineare 
        Dim y2 As Double = 0.0# 'nell'interpolazione lineare 

        ' Ratios up to 1 use the 0.67–1 segment and those above 1 use 1–1.5. P_imm of exactly 1
        ' therefore lands in the lower segment, where the formula returns y2.
        If P_imm <= 1 Then
            'tra le portate 0.67 - 1
            x1 = 0.67
            x2 = 1.0#
        Else
            'tra le portate 1 - 1.5
            x1 = 1.0#
            x2 = 1.5
        End If

        'Ora valuto come cercare per i rendimenti dichiarati. In particolare come cercare nella rpima o seconda coppia di valori.
        'Select Case
        Select Case True
            ' Select Case True runs the first case whose condition holds. The P_ext <> 1 test in
            ' the next case sends P_imm below 1 with P_ext equal to 1 to the last case. For P_imm
            ' above 1 with P_ext equal to it, this equality case wins over the P_ext > 1 case.
            Case P_imm < 1 AndAlso P_ext = P_imm

                'P_imm <  1 AndAlso P_ext = P_imm
                'indico l'indice della colonna da leggere: da 1 a 2
                y1 = Redimento(1)

                'indico l'indice della colonna da leggere: da 6 a 7
                y2 = Redimento(0)

            Case P_imm < 1 AndAlso P_ext <> P_imm AndAlso P_ext <> 1.0#

                'P_imm <  1 AndAlso P_ext <> P_imm
                'indico l'indice della colonna da leggere: da 3 a 4
                y1 = Redimento(3)

                'indico l'indice della colonna da leggere: da 8 a 9
                y2 = Redimento(4)

            ' With both ratios at 1, y1 and y2 are both Redimento(0), so the result is that value
            ' whatever the segment.
            Case P_imm = 1.0# AndAlso P_ext = P_imm

                'P_imm = 1 AndAlso P_ext = P_imm
                'indico l'indice della colonna da leggere: da 2 a 2
                y1 = Redimento(0)

                'indico l'indice della colonna da leggere: da 7 a 7
                y2 = Redimento(0)

            Case P_imm = 1.0# AndAlso P_ext <> P_imm

                'P_imm = 1 AndAlso P_ext <> 1
                'indico l'indice della colonna da leggere: da 4 a 5
                y1 = Redimento(4)

                'indico l'indice della colonna da leggere: da 9 a 10
                y2 = Redimento(5)

            Case P_imm > 1 AndAlso P_ext = P_imm

                'P_imm > 1 AndAlso P_ext = P_imm
                'indico l'indice della colonna da leggere: da 2 a 3
                y1 = Redimento(0)

                'indico l'indice della colonna da leggere: da 7 a 8
                y2 = Redimento(2)

            Case P_imm > 1 AndAlso P_ext <= 1.0#

                'P_imm > 1 AndAlso P_ext <= 1
                'indico l'indice della colonna da leggere: da 5 a 6
                y1 = Redimento(4)

                'indico l'indice della colonna da leggere: da 10 a 11
                y2 = Redimento(6)

            Case P_imm > 1 AndAlso P_ext > 1

                'P_imm > 1 AndAlso P_ext > 1
                'indico l'indice della colonna da leggere: da 5 a 6
                y1 = Redimento(5)

                'indico l'indice della colonna da leggere: da 10 a 11
                y2 = Redimento(6)

            Case P_imm < 1 AndAlso P_ext = 1.0#

                'P_imm < 1 AndAlso P_ext =1
                'indico l'indice della colonna da leggere: da 5 a 6
                y1 = Redimento(4)

                'indico l'indice della colonna da leggere: da 10 a 11
                y2 = Redimento(3)

        End Select


        Dim vRis As Double
        ' Example: with P_imm = P_ext = 0.8, Redimento(1) = 60 and Redimento(0) = 70, the result
        ' is 60 + 10 × 0.13 / 0.33 ≈ 63.9.
        vRis = (y2 - y1) * (x - x1) / (x2 - x1) + y1
        Return vRis

    End Function

End Class
