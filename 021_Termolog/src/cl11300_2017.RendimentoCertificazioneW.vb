' Computes each property unit's monthly electrical needs for ventilation and for transport, and
' drives the staged efficiency, calculation-unit and domestic-hot-water certification steps of the
' energy calculation. The two electrical routines fill monthly twelve-element arrays on each
' unit's outPhv_V_2013 and outPhv_T_2013 outputs, copying the gross value into the
' "EsclusaGenerazione" array, and write a readable trace through swrScriviTXT. The other routines
' only call stage methods in a fixed order, passing a service code and skipping services the
' project flags as absent. The certification step chooses one of four cases from the building's
' centralized-heating and centralized-DHW flags. Every routine runs under On Error Resume Next.
Imports System.Text
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Epix5_V_Elettrico_UnitaImmobiliari
    ''' </summary>
    Private Sub Epix5_V_Elettrico_UnitaImmobiliari()
        ' With On Error Resume Next a runtime error in any statement makes execution continue at
        ' the next one, so a failing unit or subsystem does not stop the loops but can leave that
        ' month's values incomplete.
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_elettrico_unità_immobi3)

        Dim sb As New StringBuilder()

        Dim SottoSist_C As TERMOLOG.Archivi.cl_SistemaImpiantistico_C
        Dim SottoSist_H As TERMOLOG.Archivi.cl_SistemaImpiantistico_H
        Dim UTA As TERMOLOG.Archivi.cl_UTA

        ' Each property unit gets its own block in the trace and its own twelve monthly
        ' ventilation values.
        For Each UI In Edificio.UnitàImmobiliari

            sb.Append("Unità immobiliare: ")
            sb.AppendLine(UI.Nome)
            sb.AppendLine(String.Empty)

            ' The BACS correction defaults to 1.0, which leaves the sum unchanged; it is replaced
            ' only in verification mode when the building has BACS systems.
            Dim fbacs_el_RAFF_Illum_ACS_2013 As Single = 1.0

            If CosaCalcolo = ClGlobal.E_COSA_CALCOLO._0_Verifica AndAlso progettoCorrente.EdificioNonDotatoDiSistemi_BACS = False Then

                Dim destuso As clProgetto.E_CLASSIFICAZIONE = UI.function_DestinazioneUso(progettoCorrente)

                ' The factor is looked up for the ventilation service and the unit's prevailing
                ' use classification.
                fbacs_el_RAFF_Illum_ACS_2013 = progettoCorrente.BACS.Output.FElettrico(clDati.E_SINGOLO_SERVIZIO.V, destuso)

                sb.AppendLine("Correzione per sistemi BACS installati")
                sb.Append("- Destinazione prevalente: ")
                sb.AppendLine(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(destuso))
                sb.Append("- fbacs,el: ")
                sb.AppendLine(fbacs_el_RAFF_Illum_ACS_2013.ToString())
                sb.AppendLine(String.Empty)

                ' A non-positive factor is reset to 1.0 after it has been logged, so the trace
                ' shows the raw value while the calculation uses 1.0; for example a factor of 0
                ' would otherwise zero every monthly total.
                If fbacs_el_RAFF_Illum_ACS_2013 <= 0 Then fbacs_el_RAFF_Illum_ACS_2013 = 1.0
            End If

            ' m runs over months 0 to 11 as array indexes; MonthName expects 1 to 12, hence m + 1.
            For m As Integer = 0 To 11

                sb.Append("Mese: ")
                sb.AppendLine(MonthName(m + 1))

                ' The sum restarts at zero each month and gathers zone auxiliary energy plus the
                ' unit's share of AHU fan energy.
                Dim Qel_Sum_RAFF_Illum_ACS As Double = 0.0

                ' Zones are matched to the unit by its GUID, and each zone's ventilation auxiliary
                ' energy for the month is added in full, with no share applied.
                For Each ZR In ZoneRiscaldate.Get_Zone_DiUI(UI.GUID)

                    Qel_Sum_RAFF_Illum_ACS += ZR.outDISAria_V_2013.Qaux_e(m)
                    sb.Append("- Qaux_d_sc ventilazione: ")
                    sb.AppendLine(ZR.outDISAria_V_2013.Qaux_e(m))

                Next



                ' Only cooling subsystems that are aeraulic and have an AHU in the "STATODIFATTO"
                ' state contribute; any other entry is skipped with Continue For.
                For Each SI_2013 In UI.coll_OUT_PerOgni_SI_C_2013

                    SottoSist_C = SI_C_Dict(SI_2013.GUID_SI)
                    If SottoSist_C Is Nothing Then Continue For
                    If SottoSist_C.IsAeraulico = False Then Continue For

                    If Edificio.Get_SistemaImpiantistico_HaUTA(clDati.E_SINGOLO_SERVIZIO.C, SottoSist_C.GUID, "STATODIFATTO") = False Then Continue For

                    sb.AppendLine("Elettrico da SI C: " & SottoSist_C.Nome & " - percentuale_el: " & SI_2013.percentuale_el(m))

                    ' The AHU is fetched only after the HaUTA check has passed, so this lookup
                    ' runs only for subsystems that have one.
                    UTA = Edificio.Get_UTA_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.C, SottoSist_C.GUID, "STATODIFATTO")

                    If UTA.boolVentilatoreRipresa = True Then
                        ' Fan energy is split by the unit's monthly electrical share; for example
                        ' 200 of return-fan energy with percentuale_el 0.25 adds 50 to this unit.
                        Qel_Sum_RAFF_Illum_ACS += UTA.OUT_C.Qve_el_Ripresa(m) * SI_2013.percentuale_el(m)
                        sb.Append("- Qve_el_Ripresa UTA: ")
                        sb.AppendLine(UTA.OUT_C.Qve_el_Ripresa(m))
                        sb.Append("- Qve_el_Ripresa spettante alla UI: ")
                        sb.AppendLine(UTA.OUT_C.Qve_el_Ripresa(m) * SI_2013.percentuale_el(m))
                    End If

                    If UTA.boolVentilatoreMandata = True Then
                        Qel_Sum_RAFF_Illum_ACS += UTA.OUT_C.Qve_el_Mandata(m) * SI_2013.percentuale_el(m)
                        sb.Append("- Qve_el_Mandata UTA: ")
                        sb.AppendLine(UTA.OUT_C.Qve_el_Mandata(m))
                        sb.Append("- Qve_el_Mandata spettante alla UI: ")
                        sb.AppendLine(UTA.OUT_C.Qve_el_Mandata(m) * SI_2013.percentuale_el(m))
                    End If

                    sb.AppendLine(String.Empty)

                Next


                ' Heating subsystems follow the same filters and share rule as cooling, but read
                ' the AHU's OUT_H results instead of OUT_C.
                For Each SI_2013 In UI.coll_OUT_PerOgni_SI_H_2013

                    SottoSist_H = SI_H_Dict(SI_2013.GUID_SI)
                    If SottoSist_H Is Nothing Then Continue For
                    If SottoSist_H.IsAeraulico = False Then Continue For

                    If Edificio.Get_SistemaImpiantistico_HaUTA(clDati.E_SINGOLO_SERVIZIO.H, SottoSist_H.GUID, "STATODIFATTO") = False Then Continue For

                    sb.AppendLine("Elettrico da SI H: " & SottoSist_H.Nome & " - percentuale_el: " & SI_2013.percentuale_el(m))

                    UTA = Edificio.Get_UTA_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, SottoSist_H.GUID, "STATODIFATTO")

                    If UTA.boolVentilatoreRipresa = True Then
                        Qel_Sum_RAFF_Illum_ACS += UTA.OUT_H.Qve_el_Ripresa(m) * SI_2013.percentuale_el(m)
                        sb.Append("- Qve_el_Ripresa UTA: ")
                        sb.AppendLine(UTA.OUT_H.Qve_el_Ripresa(m))
                        sb.Append("- Qve_el_Ripresa spettante alla UI: ")
                        sb.AppendLine(UTA.OUT_H.Qve_el_Ripresa(m) * SI_2013.percentuale_el(m))
                    End If

                    If UTA.boolVentilatoreMandata = True Then
                        Qel_Sum_RAFF_Illum_ACS += UTA.OUT_H.Qve_el_Mandata(m) * SI_2013.percentuale_el(m)
                        sb.Append("- Qve_el_Mandata UTA: ")
                        sb.AppendLine(UTA.OUT_H.Qve_el_Mandata(m))
                        sb.Append("- Qve_el_Mandata spettante alla UI: ")
                        sb.AppendLine(UTA.OUT_H.Qve_el_Mandata(m) * SI_2013.percentuale_el(m))
                    End If

                    sb.AppendLine(String.Empty)

                Next

                ' The factor multiplies the whole monthly sum, zone energy included; for example
                ' 10 from zones, 50 from return and 75 from supply fans give 135, and fbacs 0.9
                ' yields 121.5. Outside verification mode the factor stayed 1.0, so this step
                ' changes nothing there.
                If progettoCorrente.EdificioNonDotatoDiSistemi_BACS = False Then
                    Qel_Sum_RAFF_Illum_ACS *= fbacs_el_RAFF_Illum_ACS_2013
                End If

                UI.outPhv_V_2013.Qel_AlLordo_Phv(m) = Qel_Sum_RAFF_Illum_ACS

                ' Both arrays hold the same monthly number at this point.
                UI.outPhv_V_2013.Qel_AlLordo_Phv_EsclusaGenerazione(m) = UI.outPhv_V_2013.Qel_AlLordo_Phv(m)

                sb.AppendLine("Totali per " & MonthName(m + 1) & " per la UI:")
                sb.Append("Qel_AlLordo_Phv e Qel_AlLordo_Phv_EsclusaGenerazione della UI: ")
                sb.AppendLine(UI.outPhv_V_2013.Qel_AlLordo_Phv(m))
                sb.AppendLine(String.Empty)

            Next

            sb.AppendLine(String.Empty)


        Next

        SottoSist_C = Nothing
        SottoSist_H = Nothing
        UTA = Nothing

        ' The trace for all units is written once, after the loop, under the name
        ' "V_Elettrico_UnitaImmobiliari".
        swrScriviTXT("V_Elettrico_UnitaImmobiliari", sb.ToString())
        sb.Clear()
        sb = Nothing
    End Sub

    ''' <summary>
    ''' Epix5_T_Elettrico_UnitaImmobiliari
    ''' </summary>
    Private Sub Epix5_T_Elettrico_UnitaImmobiliari()
        ' Errors here also resume at the next statement instead of stopping the calculation.
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_elettrico_unità_immobi1)

        Dim sb As New StringBuilder()

        For Each UI In Edificio.UnitàImmobiliari

            sb.Append("Unità immobiliare: ")
            sb.AppendLine(UI.Nome)
            sb.AppendLine(String.Empty)

            ' Each heated zone of the unit contributes its monthly transport energy QTrasp.
            For Each ZR In ZoneRiscaldate.Get_Zone_DiUI(UI.GUID)
                sb.Append("Zona riscaldata: ")
                sb.AppendLine(ZR.Descrizione)
                sb.AppendLine(String.Empty)

                For ind_month As Integer = 0 To 11
                    ' The += accumulates across zones, so the monthly array must start at zero for
                    ' a correct total; for example zones with 40 and 60 in January give 100.
                    UI.outPhv_T_2013.Qel_AlLordo_Phv(ind_month) += ZR.outTRA.QTrasp(ind_month)
                    sb.AppendLine("Mese: " & MonthName(ind_month + 1) & " - Qtra_est_m: " & ZR.outTRA.QTrasp(ind_month))
                    sb.AppendLine(String.Empty)
                Next
            Next
            sb.AppendLine(String.Empty)

            ' The copy is made only after the zone loop, so it includes every zone's contribution;
            ' a unit with no zones copies whatever the array already held.
            For mese As Integer = 0 To 11

                UI.outPhv_T_2013.Qel_AlLordo_Phv_EsclusaGenerazione(mese) = UI.outPhv_T_2013.Qel_AlLordo_Phv(mese)

                sb.AppendLine("Totali per " & MonthName(mese + 1) & " per la UI:")
                sb.Append("Qel_AlLordo_Phv e Qel_AlLordo_Phv_EsclusaGenerazione: ")
                sb.AppendLine(UI.outPhv_T_2013.Qel_AlLordo_Phv(mese))
                sb.AppendLine(String.Empty)
            Next
        Next

        ' The transport trace for all units is written once under the name
        ' "T_Elettrico_UnitaImmobiliari".
        swrScriviTXT("T_Elettrico_UnitaImmobiliari", sb.ToString())
        sb.Clear()
        sb = Nothing
    End Sub


    ''' <summary>
    ''' Epix5_Rendimento
    ''' </summary>
    Private Sub Epix5_Rendimento()
        On Error Resume Next

        ' Distribution and storage efficiencies run for heating, then hot water, then cooling only
        ' when the building has a cooling plant; heating emission efficiency per heated zone comes
        ' last.
        Epix5_H_SI_RendimentiSottosistemi_DistribuzioneAccumulo()

        Epix5_W_SI_RendimentiSottosistemi_DistribuzioneAccumulo()

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            Epix5_C_SI_RendimentiSottosistemi_DistribuzioneAccumulo()
        End If

        Epix5_H_ZR_Rendimento_Emissione()
    End Sub

    ''' <summary>
    ''' Epix5_UnitaDiCalcolo
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo()
        On Error Resume Next

        ' Each stage runs for every enabled service before the next stage starts, so a stage sees
        ' all services' results from the stages before it. H and W always run, while C, L, V and T
        ' run only when the matching EdificioNonDotatoDiImpianto flag is False.
        Epix5_UnitaDiCalcolo_Creazione(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Creazione(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Creazione(clDati.E_SINGOLO_SERVIZIO.C)

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_UnitaDiCalcolo_Creazione(clDati.E_SINGOLO_SERVIZIO.L)
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_UnitaDiCalcolo_Creazione(clDati.E_SINGOLO_SERVIZIO.V)
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_UnitaDiCalcolo_Creazione(clDati.E_SINGOLO_SERVIZIO.T)

        ' The electrical primary-energy stage follows creation for the same set of services.
        Epix5_UnitaDiCalcolo_Qel_Primario(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Qel_Primario(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Qel_Primario(clDati.E_SINGOLO_SERVIZIO.C)

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_UnitaDiCalcolo_Qel_Primario(clDati.E_SINGOLO_SERVIZIO.L)
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_UnitaDiCalcolo_Qel_Primario(clDati.E_SINGOLO_SERVIZIO.V)
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_UnitaDiCalcolo_Qel_Primario(clDati.E_SINGOLO_SERVIZIO.T)

        ' The solar stage is called only for H, W and C; lighting, ventilation and transport never
        ' pass through it.
        Epix5_UnitaDiCalcolo_Q_sol_out_Primario(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Q_sol_out_Primario(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Q_sol_out_Primario(clDati.E_SINGOLO_SERVIZIO.C)

        Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione(clDati.E_SINGOLO_SERVIZIO.C)

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione(clDati.E_SINGOLO_SERVIZIO.L)
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione(clDati.E_SINGOLO_SERVIZIO.V)
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione(clDati.E_SINGOLO_SERVIZIO.T)

        ' The remaining stages repeat the same six-service pattern with the same flags, so adding
        ' or removing a service has to be done in every block to keep the sets consistent.
        Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv(clDati.E_SINGOLO_SERVIZIO.C)

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv(clDati.E_SINGOLO_SERVIZIO.L)
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv(clDati.E_SINGOLO_SERVIZIO.V)
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv(clDati.E_SINGOLO_SERVIZIO.T)

        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv(clDati.E_SINGOLO_SERVIZIO.C)

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv(clDati.E_SINGOLO_SERVIZIO.L)
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv(clDati.E_SINGOLO_SERVIZIO.V)
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv(clDati.E_SINGOLO_SERVIZIO.T)

        Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.C)

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.L)
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.V)
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.T)

        ' The cogeneration coverage, surplus and primary-energy stage sits after the net-of-CG
        ' stage and before the electrical net-of-CG stage.
        Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari(clDati.E_SINGOLO_SERVIZIO.C)

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari(clDati.E_SINGOLO_SERVIZIO.L)
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari(clDati.E_SINGOLO_SERVIZIO.V)
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_UnitaDiCalcolo_Cogenerazione_Copertura_Eccedenza_e_Primari(clDati.E_SINGOLO_SERVIZIO.T)

        Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.C)

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.L)
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.V)
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG(clDati.E_SINGOLO_SERVIZIO.T)

        ' The stage that handles the photovoltaic, cogeneration and export net values is the last
        ' one and runs for the same service set.
        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp(clDati.E_SINGOLO_SERVIZIO.H)
        Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp(clDati.E_SINGOLO_SERVIZIO.W)

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp(clDati.E_SINGOLO_SERVIZIO.C)

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp(clDati.E_SINGOLO_SERVIZIO.L)
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp(clDati.E_SINGOLO_SERVIZIO.V)
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_CG_Exp(clDati.E_SINGOLO_SERVIZIO.T)
    End Sub


    ''' <summary>
    ''' Epix5_Certificazione_W
    ''' </summary>
    Private Sub Epix5_Certificazione_W()
        On Error Resume Next

        ' The status message is shown before any case is chosen.
        AggiornaStato(My.Resources.Resources.Calcolo_valori_relativi_alla_c1)

        ' The two centralization flags select exactly one case: A when both heating and DHW are
        ' centralized, D when only heating is, B when only DHW is, C when neither is.
        If Edificio.CENTRALIZZATO_Riscaldamento = True Then
            If Edificio.CENTRALIZZATO_ACS = True Then
                'caso A
                Epix5_Certificazione_CasoA_H_CEN_W_CEN()
            Else
                'caso D
                Epix5_Certificazione_CasoD_H_CEN_W_AUT()
            End If
        Else
            If Edificio.CENTRALIZZATO_ACS = True Then
                'Caso B
                Epix5_Certificazione_CasoB_H_AUT_W_CEN_Eta_g_W()

                ' In case B a single building-level call runs before the per-unit calls, which
                ' then handle each property unit in turn.
                For Each UI In Edificio.UnitàImmobiliari
                    Epix5_Certificazione_CasoB_H_AUT_W_CEN(UI)
                Next

            Else
                'Caso C
                For Each UI In Edificio.UnitàImmobiliari
                    ' In case C there is no building-level step; each property unit is certified
                    ' on its own.
                    Epix5_Certificazione_CasoC_H_AUT_W_AUT(UI)
                Next
            End If
        End If
    End Sub


End Class
