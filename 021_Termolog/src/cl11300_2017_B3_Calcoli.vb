' Computes, for one month and one generator, the condensation recovery percentages R, Rmin and
' Ravg. The inputs are the flue temperature rise, the dry-flue oxygen, the humidities and the fuel
' constants. Both methods follow the same chain: read the generator inputs by casting gen_XML to
' the fossil-gas or the biomass type, look up Hi and the air, flue and water quantities in
' iCombustibili, derive the flue temperature and the dry volumes, balance the water entering with
' fuel and air against the water leaving as flue vapour, and turn the condensed mass into heat
' relative to Hi. Epix5_Generazione_B3_Calcola_R serves both R and Rmin through a flag, while
' Epix5_Generazione_B3_Calcola_Ravg interpolates between the minimum and nominal inputs by load
' factor. Both write intermediate values into the shared out record and, when AbilitaTXT is set,
' trace each step to swrScrivi.
Partial Public Class cl11300_2017
    Inherits cl11300

#Region "B3 Cond"


    ''' <summary>
    ''' Returns R, or Rmin when stoCalcolandoMIN is True; the two differ only in reading the Min
    ''' variants of the flue temperature rise and dry O2, while humidities and fuel data are shared.
    ''' The result is a percentage of Hi, and it is 0 when the condensed water comes out negative or
    ''' when Hi is zero. Each call writes VAirDry, VflDry and the fuel constants into out, so of
    ''' successive R and Rmin calls the later one leaves its values there. Under On Error Resume
    ''' Next a failing statement is skipped and its target keeps its previous value.
    ''' </summary>
    Private Function Epix5_Generazione_B3_Calcola_R(ByVal nMese As Integer, _
                                     ByRef out As Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio, _
                                     ByVal gen_XML As Archivi.clGeneratoreBase_XML, _
                                     ByVal stoCalcolandoMIN As Boolean, _
                                     ByRef swrScrivi As IO.StreamWriter) As Double

        '-----------------------------------------------------------------
        'Procedura per il calcolo di R e Rmin

        'R e Rmin sono calcolati allo stesso modo, cambiano solo i dati utilizzati

        On Error Resume Next

        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' The heading tells R and Rmin blocks apart when both runs write to the same stream.
        If stoCalcolandoMIN Then
            If AbilitaTXT Then swrScrivi.WriteLine("- CALCOLO Rmin -")
        Else
            If AbilitaTXT Then swrScrivi.WriteLine("- CALCOLO R -")
        End If

        'Dichiaro le variabili
        '---------------------
        Dim B3_deltaTeta_w_fl, B3_O2_fl_dry, B3_Teta_air, B3_HUM_air, B3_HUM_fl As Double

        Dim B3_Comb_Hi As Double
        Dim B3_Comb_Vair_st_dry As Double
        Dim B3_Comb_Vfl_st_dry As Double
        Dim B3_Comb_MH2O_st As Double

        Dim B3_Teta_fl As Double
        Dim B3_VflDry As Double
        Dim B3_VairDry As Double
        Dim B3_MH2OAirSat As Double
        Dim B3_MH2OFlSat As Double
        Dim B3_MH2OAir_Comburente As Double
        Dim B3_MH20Fl As Double
        Dim B3_MH20_Cond As Double
        Dim B3_potenza_cedutafl As Boolean = False

        Dim B3_HcondFl_5 As Double
        Dim B3_Qcond_5 As Double

        Dim B3_R As Double

        'Ricavo altri dati
        '-----------------
        If stoCalcolandoMIN Then
            ' Any gen_XML that is not the fossil-gas type is cast to the biomass type; if that
            ' cast fails, On Error Resume Next skips it and the two inputs stay zero.
            If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                B3_deltaTeta_w_fl = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_DeltaTwflMin
                B3_O2_fl_dry = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_O2FlDryMin
            Else
                B3_deltaTeta_w_fl = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_DeltaTwflMin
                B3_O2_fl_dry = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_O2FlDryMin
            End If
        Else
            If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                B3_deltaTeta_w_fl = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_DeltaTwfl
                B3_O2_fl_dry = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_O2FlDry
            Else
                B3_deltaTeta_w_fl = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_DeltaTwfl
                B3_O2_fl_dry = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_O2FlDry
            End If
        End If

        ' Humidities come from the same fields whether R or Rmin is being computed.
        If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
            B3_HUM_air = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_HUMair
            B3_HUM_fl = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_HUMfl
        Else
            B3_HUM_air = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_HUMair
            B3_HUM_fl = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_HUMfl
        End If

        ' Combustion air temperature is the project's monthly mean for nMese, not a generator
        ' input.
        B3_Teta_air = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese)
        '-----------------

        If AbilitaTXT Then swrScrivi.WriteLine("teta,gn,w,r: " & out.Teta_gnUtilizzato(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("deltaTeta,w,fl: " & B3_deltaTeta_w_fl)
        If AbilitaTXT Then swrScrivi.WriteLine("O2fldry: " & B3_O2_fl_dry)
        If AbilitaTXT Then swrScrivi.WriteLine("teta_air: " & B3_Teta_air)
        If AbilitaTXT Then swrScrivi.WriteLine("HUMAir: " & B3_HUM_air)
        If AbilitaTXT Then swrScrivi.WriteLine("HUMFl: " & B3_HUM_fl)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        'Valori del combustibile
        '-----------------------
        B3_Comb_Hi = 0
        B3_Comb_Vair_st_dry = 0
        B3_Comb_Vfl_st_dry = 0
        B3_Comb_MH2O_st = 0
        ' Without a matching fuel every constant stays zero, so VflDry, VairDry and the water
        ' balance all come out zero and, with Hi zero, R keeps its default of 0.
        If iCombustibili.ContainsKey(gen_XML.Combustibile) Then
            B3_Comb_Hi = iCombustibili(gen_XML.Combustibile).PotereCalorificoInf
            B3_Comb_Vair_st_dry = iCombustibili(gen_XML.Combustibile).Vair_st
            B3_Comb_Vfl_st_dry = iCombustibili(gen_XML.Combustibile).Vfl_st_dry
            B3_Comb_MH2O_st = iCombustibili(gen_XML.Combustibile).MH20_st
        End If

        If AbilitaTXT Then swrScrivi.WriteLine("Valori relativi al combustibile:")
        If AbilitaTXT Then swrScrivi.WriteLine("Hi: " & B3_Comb_Hi)
        If AbilitaTXT Then swrScrivi.WriteLine("VairstDry: " & B3_Comb_Vair_st_dry)
        If AbilitaTXT Then swrScrivi.WriteLine("VflstDry: " & B3_Comb_Vfl_st_dry)
        If AbilitaTXT Then swrScrivi.WriteLine("MH2Ost: " & B3_Comb_MH2O_st)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        'Calcoli
        '-------
        'deltaTeta_fl = deltaTeta_w_fl
        If AbilitaTXT Then swrScrivi.WriteLine("Valori calcolati:")
        ' Flue temperature is the generator water temperature used for this month plus the
        ' water-to-flue rise, e.g. 50 + 10 gives 60.
        B3_Teta_fl = out.Teta_gnUtilizzato(nMese) + B3_deltaTeta_w_fl '1.1
        If AbilitaTXT Then swrScrivi.WriteLine("teta,fl: " & B3_Teta_fl)

        'O2_fl_avg = O2_fl%
        'VflDry = Vfl_st_dry*[(20.94)/(20.94-O2_fl_avg)]
        B3_VflDry = B3_Comb_Vfl_st_dry * (20.94 / (20.94 - B3_O2_fl_dry)) '1.2
        ' The factor grows the stoichiometric dry flue volume as O2 rises: with Vfl_st_dry 10 and
        ' O2 3, VflDry is 10 × 20.94 / 17.94 ≈ 11.67; an O2 of exactly 20.94 makes the Double
        ' division infinite rather than raising an error.
        If AbilitaTXT Then swrScrivi.WriteLine("VflDry: " & B3_VflDry)

        'VairDryAvg = Vair_st_dry + (VflDry_avg-Vfl_st_dry)
        B3_VairDry = B3_Comb_Vair_st_dry + (B3_VflDry - B3_Comb_Vfl_st_dry) '13_02_2023 '1.3
        ' The extra air equals the extra flue volume, so in that example VairDry exceeds
        ' Vair_st_dry by the same 1.67.
        If AbilitaTXT Then swrScrivi.WriteLine("VairDry: " & B3_VairDry)

        'MH2OAirSat = 0.000676*tetaAir()
        B3_MH2OAirSat = Epix5_Generazione_B3_MH2OAirSat(B3_Teta_air) '1.4
        ' Saturation water content is taken at the monthly air temperature here and at the flue
        ' temperature below, each through its own helper.
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OAirSat: " & B3_MH2OAirSat)

        'MH2OFlSat = 0.000676*tetaFlAvg()
        B3_MH2OFlSat = Epix5_Generazione_B3_MH2OFlSat(B3_Teta_fl) '1.5
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OFlSat: " & B3_MH2OFlSat)

        'MH2OAir = MH2OAirSat*VairDryAvg*umr_air/100
        B3_MH2OAir_Comburente = B3_MH2OAirSat * B3_VairDry * B3_HUM_air / 100 '1.6
        ' HUM values are percentages, hence the division by 100: a humidity of 50 takes half the
        ' saturated mass.
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OAir: " & B3_MH2OAir_Comburente)

        'MH2OFl = MH2OFlSat*VflDryAvg*umr_fl/100
        B3_MH20Fl = B3_MH2OFlSat * B3_VflDry * B3_HUM_fl / 100 '1.7
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OFl: " & B3_MH20Fl)

        'MH2OCondAvg = MH2Ost+MH2OAir-MH2OFl
        B3_MH20_Cond = B3_Comb_MH2O_st + B3_MH2OAir_Comburente - B3_MH20Fl '1.8
        ' Condensed water is what the fuel yields plus what the air brings, minus what stays as
        ' vapour in the flue.
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OCond: " & B3_MH20_Cond)

        ' Only a strictly negative balance sets the flag; an exact zero goes on and still yields R
        ' of 0 through the heat step.
        If B3_MH20_Cond < 0 Then '1.9
            B3_potenza_cedutafl = True
            B3_MH20_Cond = 0
        End If

        ' These outputs are stored before the early exit, so they are recorded even when R is
        ' forced to 0.
        out.B3_VAirDry = B3_VairDry
        out.B3_VflDry = B3_VflDry
        out.B3_Combustibile_VairstDry = B3_Comb_Vair_st_dry
        out.B3_Combustibile_VflstDry = B3_Comb_Vfl_st_dry
        out.B3_Combustibile_MH2Ost = B3_Comb_MH2O_st  '25-02-2013

        If B3_potenza_cedutafl = True Then
            If AbilitaTXT Then swrScrivi.WriteLine("MH2OCond < 0, R è 0.")
            ' Returning here skips the heat and percentage steps entirely.
            Epix5_Generazione_B3_Calcola_R = 0 '27-02-2013
            Exit Function
        End If

        'HcondFl = 0,6947 - 0,000676*tetaFlAvg
        B3_HcondFl_5 = 0.6947 - B3_Teta_fl * 0.000676 '1.10
        ' Condensation heat per unit mass falls as flue temperature rises: at 60 it is 0.6947 −
        ' 0.04056 = 0.65414.
        If AbilitaTXT Then swrScrivi.WriteLine("HCond_fl: " & B3_HcondFl_5)

        'Qcond = MH2OCondAvg*HcondFl
        B3_Qcond_5 = B3_MH20_Cond * B3_HcondFl_5 '1.11
        ' R is Qcond as a percentage of Hi; when Hi is zero the division is skipped and B3_R keeps
        ' its default of 0.
        If AbilitaTXT Then swrScrivi.WriteLine("Qcond: " & B3_Qcond_5)

        'R = 100*Qcond/Hi
        If B3_Comb_Hi <> 0 Then B3_R = 100 * B3_Qcond_5 / B3_Comb_Hi
        If stoCalcolandoMIN Then
            If AbilitaTXT Then swrScrivi.WriteLine("Rmin: " & B3_R)
        Else
            If AbilitaTXT Then swrScrivi.WriteLine("R: " & B3_R)
        End If

        Epix5_Generazione_B3_Calcola_R = B3_R
    End Function

    ''' <summary>
    ''' Returns Ravg, the percentage at average load. It places FicnAvg between FicnMin and FicnMax
    ''' and moves the flue temperature rise and the dry O2 that same fraction of the way from their
    ''' Min values to their nominal ones. The rest of the chain matches
    ''' Epix5_Generazione_B3_Calcola_R. Only the fuel constants are written into out, so B3_VAirDry
    ''' and B3_VflDry keep whatever the R and Rmin runs set.
    ''' </summary>
    Private Function Epix5_Generazione_B3_Calcola_Ravg(ByVal nMese As Integer, _
                                 ByRef out As Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio, _
                                 ByVal gen_XML As Archivi.clGeneratoreBase_XML, _
                                 ByRef swrScrivi As IO.StreamWriter, _
                                 ByVal FicnAvg As Double, _
                                 ByVal FicnMin As Double, _
                                 ByVal FicnMax As Double) As Double

        '-----------------------------------------------------------------
        'Procedura per il calcolo di Ravg
        '-----------------------------------------------------------------

        On Error Resume Next

        If AbilitaTXT Then swrScrivi.WriteLine("- CALCOLO Ravg -")
        If AbilitaTXT Then swrScrivi.WriteLine("FicnAvg: " & FicnAvg)
        If AbilitaTXT Then swrScrivi.WriteLine("FicnMin: " & FicnMin)
        If AbilitaTXT Then swrScrivi.WriteLine("FicnMax: " & FicnMax)

        Dim B3_deltaTeta_w_fl As Double
        Dim B3_deltaTeta_w_fl_Min As Double
        Dim B3_O2_fl_dry As Double
        Dim B3_O2_fl_dry_Min As Double
        Dim B3_Teta_air As Double
        Dim B3_HUM_air As Double
        Dim B3_HUM_fl As Double

        Dim B3_deltaTeta_Fl_Avg As Double
        Dim B3_Teta_Fl_Avg As Double '1.1

        Dim B3_O2_Fl_Avg As Double '1.2

        Dim B3_Comb_Hi As Double
        Dim B3_Comb_Vair_st_dry As Double
        Dim B3_Comb_Vfl_st_dry As Double
        Dim B3_Comb_MH2O_st As Double

        Dim B3_VflDryavg As Double
        Dim B3_VairDryavg As Double
        Dim B3_MH2OAirSat As Double
        Dim B3_MH2OFlSat As Double
        Dim B3_MH2OAir_Comburente As Double
        Dim B3_MH20Fl As Double
        Dim B3_MH20_Cond As Double
        Dim B3_potenza_cedutafl As Boolean = False
        Dim B3_HcondFl_5 As Double
        Dim B3_Qcond_5 As Double

        Dim B3_Ravg As Double

        'Ricavo altri dati
        'ATTENZIONE: per le caldaie a combustibile liquido o gassoso devo utilizzare anche delle grandezze NON Avg (non medie)
        '----------------
        If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
            ' Min and nominal fields are both read because the interpolation below needs both ends
            ' of the range.
            B3_deltaTeta_w_fl_Min = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_DeltaTwflMin
            B3_deltaTeta_w_fl = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_DeltaTwfl
            B3_O2_fl_dry_Min = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_O2FlDryMin
            B3_O2_fl_dry = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_O2FlDry
            B3_HUM_air = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_HUMair
            B3_HUM_fl = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_HUMfl
        Else
            B3_deltaTeta_w_fl_Min = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_DeltaTwflMin
            B3_deltaTeta_w_fl = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_DeltaTwfl
            B3_O2_fl_dry_Min = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_O2FlDryMin
            B3_O2_fl_dry = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_O2FlDry
            B3_HUM_air = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_HUMair
            B3_HUM_fl = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_HUMfl
        End If

        B3_Teta_air = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese)

        If AbilitaTXT Then swrScrivi.WriteLine("teta_air: " & B3_Teta_air)
        If AbilitaTXT Then swrScrivi.WriteLine("deltaTetawFlMin: " & B3_deltaTeta_w_fl_Min)
        If AbilitaTXT Then swrScrivi.WriteLine("deltaTetawFl: " & B3_deltaTeta_w_fl)
        If AbilitaTXT Then swrScrivi.WriteLine("teta_gn_w_r: " & out.Teta_gnUtilizzato(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("O2fldryMin: " & B3_O2_fl_dry_Min)
        If AbilitaTXT Then swrScrivi.WriteLine("O2fldry: " & B3_O2_fl_dry)
        If AbilitaTXT Then swrScrivi.WriteLine("HUMAir: " & B3_HUM_air)
        If AbilitaTXT Then swrScrivi.WriteLine("HUMFl: " & B3_HUM_fl)

        'Valori del combustibile
        '-----------------------
        B3_Comb_Hi = 0
        B3_Comb_Vair_st_dry = 0
        B3_Comb_Vfl_st_dry = 0
        B3_Comb_MH2O_st = 0
        ' A missing fuel leaves all constants zero and ends in an Ravg of 0, as in the R
        ' calculation.
        If iCombustibili.ContainsKey(gen_XML.Combustibile) Then
            B3_Comb_Hi = iCombustibili(gen_XML.Combustibile).PotereCalorificoInf
            B3_Comb_Vair_st_dry = iCombustibili(gen_XML.Combustibile).Vair_st
            B3_Comb_Vfl_st_dry = iCombustibili(gen_XML.Combustibile).Vfl_st_dry
            B3_Comb_MH2O_st = iCombustibili(gen_XML.Combustibile).MH20_st
        End If

        If AbilitaTXT Then swrScrivi.WriteLine("Valori relativi al combustibile:")
        If AbilitaTXT Then swrScrivi.WriteLine("Hi: " & B3_Comb_Hi)
        If AbilitaTXT Then swrScrivi.WriteLine("VairstDry: " & B3_Comb_Vair_st_dry)
        If AbilitaTXT Then swrScrivi.WriteLine("VflstDry: " & B3_Comb_Vfl_st_dry)
        If AbilitaTXT Then swrScrivi.WriteLine("MH2Ost: " & B3_Comb_MH2O_st)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        'Calcoli
        '--------

        If AbilitaTXT Then swrScrivi.WriteLine("Valori calcolati:")

        ' Linear interpolation: with FicnMin 0.3, FicnMax 1 and FicnAvg 0.65 the fraction is 0.5,
        ' so a Min of 5 and a nominal 15 give 10. FicnAvg equal to FicnMin gives the Min value and
        ' equal to FicnMax the nominal one; if FicnMax equals FicnMin the Double division yields
        ' NaN or infinity instead of an error.
        B3_deltaTeta_Fl_Avg = B3_deltaTeta_w_fl_Min + ((B3_deltaTeta_w_fl - B3_deltaTeta_w_fl_Min) * ((FicnAvg - FicnMin) / (FicnMax - FicnMin))) '1.1 1.5 03_07_2013
        If AbilitaTXT Then swrScrivi.WriteLine("deltaTeta_Fl_Avg: " & B3_deltaTeta_Fl_Avg)
        ' The interpolated rise, not the nominal one, sets the flue temperature used below for
        ' flue saturation and condensation heat.
        B3_Teta_Fl_Avg = out.Teta_gnUtilizzato(nMese) + B3_deltaTeta_Fl_Avg '1.2 1.5 03_07_2013
        If AbilitaTXT Then swrScrivi.WriteLine("teta_fl_avg: " & B3_Teta_Fl_Avg)

        ' The same fraction is applied to O2, so both inputs describe the same load point.
        B3_O2_Fl_Avg = B3_O2_fl_dry_Min + ((B3_O2_fl_dry - B3_O2_fl_dry_Min) * ((FicnAvg - FicnMin) / (FicnMax - FicnMin))) '1.3 1.5 03_07_2013
        If AbilitaTXT Then swrScrivi.WriteLine("O2_fl_avg: " & B3_O2_Fl_Avg)

        'VflDry_avg = Vfl_st_dry*[(20.94)/(20.94-O2_fl_avg)]
        'VflDry_min = Vfl_st_dry*[(20.94)/(20.94-O2_fl)]
        B3_VflDryavg = B3_Comb_Vfl_st_dry * (20.94 / (20.94 - B3_O2_Fl_Avg))
        ' VflDryavg comes from the interpolated O2 through the same excess-oxygen factor as VflDry
        ' in the R calculation.
        If AbilitaTXT Then swrScrivi.WriteLine("VflDryavg: " & B3_VflDryavg)

        'VairDryAvg = Vair_st_dry + (VflDry_avg-Vfl_st_dry)
        B3_VairDryavg = B3_Comb_Vair_st_dry + (B3_VflDryavg - B3_Comb_Vfl_st_dry) '13_02_2023
        If AbilitaTXT Then swrScrivi.WriteLine("VairDryavg: " & B3_VairDryavg)

        'MH2OAirSat = 0.000676*tetaAir()
        B3_MH2OAirSat = Epix5_Generazione_B3_MH2OAirSat(B3_Teta_air)
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OAirSat: " & B3_MH2OAirSat)

        'MH2OFlSat = 0.000676*tetaFlAvg()
        B3_MH2OFlSat = Epix5_Generazione_B3_MH2OFlSat(B3_Teta_Fl_Avg)
        ' Flue saturation here uses the interpolated flue temperature rather than the nominal one.
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OFlSat: " & B3_MH2OFlSat)

        'MH2OAir = MH2OAirSat*VairDryAvg*umr_air/100
        B3_MH2OAir_Comburente = B3_MH2OAirSat * B3_VairDryavg * B3_HUM_air / 100
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OAir: " & B3_MH2OAir_Comburente)

        'MH2OFl = MH2OFlSat*VflDryAvg*umr_fl/100
        B3_MH20Fl = B3_MH2OFlSat * B3_VflDryavg * B3_HUM_fl / 100
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OFl: " & B3_MH20Fl)

        'MH2OCondAvg = MH2Ost+MH2OAir-MH2OFl
        B3_MH20_Cond = B3_Comb_MH2O_st + B3_MH2OAir_Comburente - B3_MH20Fl
        If AbilitaTXT Then swrScrivi.WriteLine("MH2OCond: " & B3_MH20_Cond)

        ' As for R, only a negative balance is clamped to zero and flagged for an early return of
        ' 0.
        If B3_MH20_Cond < 0 Then
            B3_potenza_cedutafl = True
            B3_MH20_Cond = 0
        End If

        ' Stored before the possible early return, so out reflects the fuel even when Ravg is 0.
        out.B3_Combustibile_VairstDry = B3_Comb_Vair_st_dry
        out.B3_Combustibile_VflstDry = B3_Comb_Vfl_st_dry
        out.B3_Combustibile_MH2Ost = B3_Comb_MH2O_st  '25-02-2013

        If B3_potenza_cedutafl = True Then
            If AbilitaTXT Then swrScrivi.WriteLine("MH2OCond < 0, Ravg è 0.")
            Epix5_Generazione_B3_Calcola_Ravg = 0 '27-02-2013
            Exit Function
        End If

        'HcondFl = 0,6947 - 0,000676*tetaFlAvg
        B3_HcondFl_5 = 0.6947 - B3_Teta_Fl_Avg * 0.000676
        ' Condensation heat follows the interpolated flue temperature, so a lower load point gives
        ' slightly more heat per unit of water.
        If AbilitaTXT Then swrScrivi.WriteLine("HCond_fl: " & B3_HcondFl_5)

        'Qcond = MH2OCondAvg*HcondFl
        B3_Qcond_5 = B3_MH20_Cond * B3_HcondFl_5
        If AbilitaTXT Then swrScrivi.WriteLine("Qcond: " & B3_Qcond_5)

        'Ravg = 100*Qcond/Hi
        If B3_Comb_Hi <> 0 Then B3_Ravg = 100 * B3_Qcond_5 / B3_Comb_Hi
        ' When Hi is zero the division above is skipped and Ravg stays at 0.
        If AbilitaTXT Then swrScrivi.WriteLine("Ravg: " & B3_Ravg)

        Epix5_Generazione_B3_Calcola_Ravg = B3_Ravg
    End Function


#End Region

End Class
