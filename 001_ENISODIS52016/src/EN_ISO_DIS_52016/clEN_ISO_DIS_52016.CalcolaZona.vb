' Builds the per-step input table for one thermal zone from the climate and schedule arrays, then
' prepares window-shading periods and the per-step output records. It hands the heavy balance to
' one of four FillMatrix variants and finally runs the daily, annual, statistics and save steps.
' Calcola_output and Calcola_outputParziale run a humidity mass balance in which each step reads
' the previous step's humidity, so steps must be computed in ascending order. CalcolaBetaGamma
' fills a per-step cache of solar irradiance on a surface, keyed by its orientation string.
Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.Math
Imports DevComponents.DotNetBar
Imports Meta.Numerics
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clCondensation
Imports TERMOLOG.Strumenti
Imports System.Xml

Namespace EN_ISO_DIS_52016

Partial Public Class clEN_ISO_DIS_52016
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

#Region "Variabili private"


#End Region

    ''' <summary>
    ''' Entry point for one zone. Control runs in a fixed order: validation, input_t, pDizTau,
    ''' output_t with the humidity balance, then the matrix solver and post-processing. With On
    ''' Error Resume Next, a statement that raises is skipped and the method carries on with the
    ''' next one, so one failing field does not stop the rest of the step.
    ''' </summary>
    Private Sub CalcolaZona()

        On Error Resume Next

        ' When Check fails, nothing is touched, and input_t and output_t keep whatever they held
        ' before.
        If Not Check() Then
            Exit Sub
        End If

        Dim nTimeStep As Integer = Me.HoursCount

        ' Both tables are sized from HoursCount. idx advances by one per loop pass, so slot idx is
        ' filled from climate(idx) and schedule(idx), not from the hour counter i.
        ReDim Me.input_t(nTimeStep - 1)

        Dim idx As Integer
        ' deltat for every step is the configured TimeStep times cSeconds, the same scale used
        ' below to turn the schedule's moisture figure into kg/s.
        Dim Tstep_s As Integer = CInt(Me.general.TimeStep * cSeconds)

        ' i is the hour label stored in t and steps by TimeStep; idx is the array position and
        ' steps by one.
        For i As Integer = 1 To nTimeStep Step Me.general.TimeStep

            Me.input_t(idx) = New clEN_ISO_DIS_52016_Input_t

            Me.input_t(idx).t = i
            Me.input_t(idx).deltat = Tstep_s
            Me.input_t(idx).month = Me.climate(idx).month
            Me.input_t(idx).week = Me.climate(idx).week
            Me.input_t(idx).day_week = Me.climate(idx).day
            Me.input_t(idx).hours_week = Me.climate(idx).hour

            '----------------------------------------------------------CAM----------------------------------------------------------

            Me.input_t(idx).Five_zi_su_Ause_zi = Me.schedule(idx).vent '[m3/h·m2] portata dell'aria di ventilazione media giornaliera nella zona termica  
            Me.input_t(idx).Fiint_zi_su_Ause_zi = Me.schedule(idx).internalGain '[W/m2] flusso termico interno ora per ora medio giornaliero per zona termica (carichi interni ceduti al fluido) 

            'Questo parametro però va nella diagnosi impianto che non ho...
            Me.input_t(idx).tetasetp_H = Me.schedule(idx).setPointH '[°C] set point temperature in the heating period 

            Me.input_t(idx).ACS = Me.schedule(idx).ACS '[nd] Acs=1 la zona è attiva, Acs=0 la zona è non attiva [-] 

            Me.input_t(idx).tetasetp_C = Me.schedule(idx).setPointC '[°C] set point temperature in the cooling period

            'FATTORE DI OCCUPAZIONE DEL LOCALE TRATTATO
            Me.input_t(idx).Occupancy = Me.schedule(idx).occupancy

            ' Area-specific schedule values are scaled by the zone's useful area. For example,
            ' vent 1.5 with A_use 100 gives Five_zi 150.
            Me.input_t(idx).Five_zi = Me.input_t(idx).Five_zi_su_Ause_zi * Me.general.A_use  '[m3/h] portata dell'aria di ventilazione media giornaliera della zona termica

            ' 999 in InletAirTemp means no dedicated supply temperature, so the outdoor air
            ' temperature of the same step is used instead.
            If (Not Me.schedule(idx).InletAirTemp = 999) Then
                Me.input_t(idx).tetasup = Me.schedule(idx).InletAirTemp
            Else
                Me.input_t(idx).tetasup = Me.climate(idx).tetae_air '[°C] temperatura mediata dell'aria in ingresso attraverso il sistema di ventilazione con recuperatore di calore
            End If

            Me.input_t(idx).Fiint_zi = Me.input_t(idx).Fiint_zi_su_Ause_zi * Me.general.A_use '[W] flusso termico interno ora per ora medio giornaliero per zona termica (carichi interni ceduti al fluido) 

            Me.input_t(idx).OK = Me.schedule(idx).OK

            ' Moisture per unit area is multiplied by A_use and divided by cSeconds, giving the
            ' per-step moisture release rate that Calcola_output multiplies back by cSeconds.
            Me.input_t(idx).Gint = Me.schedule(idx).Moisture * Me.general.A_use / cSeconds  '[kg/s] sorgente d'umidità interna implicita valutata come media su base giornaliera per zona e come string

            '--------------------------------------------------------CONT-------------------------------------------------------

            'Flusso d'aria della ventilazione meccanica del sistema TMV (Thermostatically Modulated Ventilation). La necessità di questo dato dipende dal tipo di controllo della ventilazione scelto (§6.5.2.3)
            'Non viene usato in questo tasto "meccanico" ma serve per calclare un input diverso rispetto al normale Five

            Me.input_t(idx).Five_mech_zi = Me.schedule(idx).vent * Me.general.A_use '[m3/h] portata dell'aria proveniente dal TMV 

            ' The climate H value is scaled by 0.001, the same scaling Calcola_output applies to H
            ' when it seeds the first step. The supply humidity starts equal to the outdoor value.
            Me.input_t(idx).xe_air = Me.climate(idx).H * 0.001
            Me.input_t(idx).xsup = Me.input_t(idx).xe_air

            idx += 1

        Next

        'Calcolo tau per serramenti con schermature
        Dim dizSerr As New Dictionary(Of Integer, clEN_ISO_DIS_52016_Structure)
        ' Indexes window structures (subtype W) by Id. Only the first structure seen for an Id is
        ' kept, and later duplicates are ignored. The tau loop reads DeltaR from here.
        For I As Integer = 0 To Me.structures.Count - 1
            If Me.structures(I).Subtype = E_SUBTYPE.W Then
                If Not dizSerr.ContainsKey(Me.structures(I).Id) Then
                    dizSerr.Add(Me.structures(I).Id, Me.structures(I))
                End If
            End If
        Next

        ' pDizTau is rebuilt on each call. It stays empty when CONFRONTA_HoSchermature is set,
        ' because the loop below is skipped.
        Dim ListSchedule_Tau As TERMOLOG.Archivi.DIAGNOSI.clSchedulings = ClGlobal.getScheduling()
        pDizTau = New List(Of TauWindows)
        Dim oldDal = DataStart
        Dim newDal = DataEnd
        If (Not CONFRONTA_HoSchermature) Then
            'Chiusura immediata per Italia
            For idx3 As Integer = 0 To ListSchedule_Tau.Count - 1
                ' Schedules with IdSerramento of zero or less are not linked to a window and
                ' produce no entry.
                If ListSchedule_Tau(idx3).IdSerramento > 0 Then
                    Dim tau As New TauWindows
                    tau.id = ListSchedule_Tau(idx3).IdSerramento
                    ' Only month and day of Dal and Al are kept and placed in DataEnd's year. When
                    ' the end falls before the start, the period wraps the new year and the start
                    ' is moved back one year.
                    Dim srStartD = New Date(newDal.Year, ListSchedule_Tau(idx3).Dal.Date.Month, ListSchedule_Tau(idx3).Dal.Date.Day)
                    Dim srEndD = New Date(newDal.Year, ListSchedule_Tau(idx3).Al.Date.Month, ListSchedule_Tau(idx3).Al.Date.Day)
                    If srEndD < srStartD Then srStartD = srStartD.AddYears(-1)
                    ' da and a are hour offsets from DataStart. With DataStart at midnight on 1
                    ' January of a non-leap year and a period from 1 to 31 March, da = 59·24 =
                    ' 1416 and a = 89·24 + 24 = 2160. The +24 includes the whole last day, and a
                    ' start before DataStart is clamped to hour 0.
                    tau.da = DateDiff(DateInterval.Hour, oldDal, srStartD)
                    If tau.da < 0 Then tau.da = 0
                    tau.a = DateDiff(DateInterval.Hour, oldDal, srEndD) + 24
                    ' Control settings, thresholds and TauON/TauOFF are all taken from the first
                    ' entry of ListaCalcolo.
                    tau.ControlloI = ListSchedule_Tau(idx3).ListaCalcolo(0).Controllo
                    tau.IThreshold_min = ListSchedule_Tau(idx3).ListaCalcolo(0).IControlloMin
                    tau.IThreshold_max = ListSchedule_Tau(idx3).ListaCalcolo(0).IControlloMax
                    tau.IThreshold_TimeShift = ListSchedule_Tau(idx3).ListaCalcolo(0).IControlloH
                    tau.TauOFF = ListSchedule_Tau(idx3).ListaCalcolo(0).TauOFF
                    tau.TauON = ListSchedule_Tau(idx3).ListaCalcolo(0).TauON

                    ' Twenty-four hourly values are copied from row 1 of Presenza. DeltaR is the
                    ' window's own DeltaR only in hours whose ChiusuraOscurante flag is set and
                    ' only if the window Id is among the structures, otherwise 0.
                    ReDim tau.Tau(23)
                    ReDim tau.DeltaR(23)
                    For idx4 = 1 To 24
                        tau.Tau(idx4 - 1) = ListSchedule_Tau(idx3).ListaCalcolo(0).Presenza(1, idx4).Tau
                        If ListSchedule_Tau(idx3).ListaCalcolo(0).Presenza(1, idx4).ChiusuraOscurante AndAlso dizSerr.ContainsKey(ListSchedule_Tau(idx3).IdSerramento) Then
                            tau.DeltaR(idx4 - 1) = dizSerr(ListSchedule_Tau(idx3).IdSerramento).DeltaR
                        Else
                            tau.DeltaR(idx4 - 1) = 0
                        End If
                    Next

                    pDizTau.Add(tau)

                    ' A period touching December or crossing the new year gets a second copy
                    ' dated in DataStart's year, so a calculation span crossing the year boundary
                    ' is covered in both years.
                    ' pDizTau can therefore hold two entries with the same id.
                    If (srStartD.Month = 12 OrElse srEndD.Month = 12 OrElse srEndD.Year <> srStartD.Year) Then

                        Dim tauBis = New TauWindows
                        tauBis.id = ListSchedule_Tau(idx3).IdSerramento
                        Dim srStartDBis = New Date(oldDal.Year, ListSchedule_Tau(idx3).Dal.Date.Month, ListSchedule_Tau(idx3).Dal.Date.Day)
                        Dim srEndDBis = New Date(oldDal.Year, ListSchedule_Tau(idx3).Al.Date.Month, ListSchedule_Tau(idx3).Al.Date.Day)
                        ' The second copy works the opposite way to the first: it is placed in
                        ' DataStart's year, and a wrapped period pushes the end forward one year.
                        ' For example, 1 November to 28 February gives one entry from the previous
                        ' November and one running into the next February.
                        If srEndDBis < srStartDBis Then srEndDBis = srEndDBis.AddYears(1)
                        tauBis.da = DateDiff(DateInterval.Hour, oldDal, srStartDBis)
                        tauBis.a = DateDiff(DateInterval.Hour, oldDal, srEndDBis) + 24
                        tauBis.ControlloI = ListSchedule_Tau(idx3).ListaCalcolo(0).Controllo
                        tauBis.IThreshold_min = ListSchedule_Tau(idx3).ListaCalcolo(0).IControlloMin
                        tauBis.IThreshold_max = ListSchedule_Tau(idx3).ListaCalcolo(0).IControlloMax
                        tauBis.IThreshold_TimeShift = ListSchedule_Tau(idx3).ListaCalcolo(0).IControlloH
                        tauBis.TauOFF = ListSchedule_Tau(idx3).ListaCalcolo(0).TauOFF
                        tauBis.TauON = ListSchedule_Tau(idx3).ListaCalcolo(0).TauON


                        If tauBis.da < 0 Then
                            tauBis.da = 0
                        End If
                        ReDim tauBis.Tau(23)
                        ReDim tauBis.DeltaR(23)
                        For idx4 = 1 To 24
                            tauBis.Tau(idx4 - 1) = ListSchedule_Tau(idx3).ListaCalcolo(0).Presenza(1, idx4).Tau
                            If ListSchedule_Tau(idx3).ListaCalcolo(0).Presenza(1, idx4).ChiusuraOscurante AndAlso dizSerr.ContainsKey(ListSchedule_Tau(idx3).IdSerramento) Then
                                tauBis.DeltaR(idx4 - 1) = dizSerr(ListSchedule_Tau(idx3).IdSerramento).DeltaR
                            Else
                                tauBis.DeltaR(idx4 - 1) = 0
                            End If
                        Next

                        pDizTau.Add(tauBis)
                    End If

                End If
            Next
        End If

        ' Output records are created in the same idx order as input_t, so output_t(idx) and
        ' input_t(idx) describe the same step.
        ReDim Me.output_t(nTimeStep - 1)

        ' The product of air specific heat and density is computed once. Each step multiplies it
        ' by Five_zi to obtain the ventilation coefficient Hve.
        Dim c_a_rho_a As Double = Me.general.c_a * Me.general.rho_a
        idx = 0

        For i As Integer = 1 To nTimeStep Step Me.general.TimeStep

            Me.output_t(idx) = New clEN_ISO_DIS_52016_Output_t

            Me.output_t(idx).t = i
            Me.output_t(idx).month = Me.input_t(idx).month
            Me.output_t(idx).week = Me.input_t(idx).week
            Me.output_t(idx).day_week = Me.input_t(idx).day_week
            Me.output_t(idx).hours_week = Me.input_t(idx).hours_week

            'Il resto del 2018/866 lasciamolo, ma per ora non lo usiamo

            Me.output_t(idx).Hve = c_a_rho_a * Me.input_t(idx).Five_zi

            Me.output_t(idx).Fiint_zi = Me.input_t(idx).Fiint_zi

            ' Load, temperatures and ACS start at zero. Calcola_output below therefore reads
            ' tetaint_a = 0, so its saturation pressure is taken at 0 °C, which is 611.2 Pa.
            Me.output_t(idx).FiHC_nd = 0
            Me.output_t(idx).tetaint_op = 0
            'TetAir viene calcolata come media delle temperature aria di ogni struttura
            Me.output_t(idx).tetaint_a = 0
            Me.output_t(idx).tetaint_rm = 0

            Me.output_t(idx).ACS = 0

            'PARAMETRI CAM - SUMMER---------------------------------------------------------------------------------

            Me.Calcola_output(idx)

            '-----------------------------------------------------------------------------------
            idx += 1

        Next

        '------------------------------------------------------CALCOLO SISTEMA IDRAULICO E CALDAIA---------------------

        'MULTITHREAD 
        If Me.general.appendiceNaevlarix Then
            ' The _AN variants are used when appendiceNaevlarix is set. A multithreaded variant is
            ' chosen only when multithreading is enabled and no CAM check is running, otherwise
            ' the sequential one runs.
            If Not ClGlobal.prog.StoVerificandoCAM AndAlso Me.general.calcoloMultithread Then
                Me.FillMatrix_AN_MT()
            Else
                Me.FillMatrix_AN()
            End If
        Else
            If Not ClGlobal.prog.StoVerificandoCAM AndAlso Me.general.calcoloMultithread Then
                Me.FillMatrix_MT()
            Else
                Me.FillMatrix()
            End If
        End If

        ' Post-processing runs on a completed calculation, or on a cancelled one when partial
        ' output is to be saved. The four steps run in this order.
        If Not Me.calcoloAnnullato Or Me.salvaOutputParziale Then
            '-----------------------------------------------------------------------
            'SALVATAGGIO DEL PARAMETRO GIORNALIERO pDayTimeParameter( DATA[txtStartData e txtEndData], INDICE ORA DEL CONSUMO,  (MEDIA GIORNALIERA)**)
            '-----------------------------------------------------------------------

            MedieGiornaliere()

            ValoriAnnuali()

            Stat()

            SalvaRisultatiZona()

        End If


    End Sub

    ''' <summary>
    ''' Humidity balance for step k, written into output_t(k). Saturation pressure comes from the
    ''' Magnus-type formula on tetaint_a; at 20 °C it is about 2332 Pa. Fiset_min and Fiset_max are
    ''' percentages and become mixing ratios by 0.622·φ·psat/(p_atm − φ·psat). For example, 50 %
    ''' with p_atm 101325 gives about 0.00724. The method reads output_t(k−1), so step k−1 must
    ''' already be done.
    ''' </summary>
    Public Sub Calcola_output(k As Integer)

        'PARAMETRI CAM - SUMMER---------------------------------------------------------------------------------

        'pressione di saturazione tetaint_a
        Me.output_t(k).psat_min = 611.2 * Exp(17.62 * Me.output_t(k).tetaint_a / (243.12 + Me.output_t(k).tetaint_a))
        'rapporto di miscelazione del set-point minimo
        Me.output_t(k).xset_min = 0.622 * (Me.general.Fiset_min / 100) * Me.output_t(k).psat_min / (Me.general.p_atm - (Me.general.Fiset_min / 100) * Me.output_t(k).psat_min)

        'rapporto di miscelazione del set-point massimo
        Me.output_t(k).xset_max = 0.622 * (Me.general.Fiset_max / 100) * Me.output_t(k).psat_min / (Me.general.p_atm - (Me.general.Fiset_max / 100) * Me.output_t(k).psat_min)

        ' The expression reduces to 2·xset − xe_air − Gint/(rho_a·Five_mech_zi): the supply
        ' humidity needed to hold the set-point against outdoor air and internal moisture. It is
        ' computed only with positive mechanical flow, which avoids division by zero; otherwise it
        ' is 0.
        If (Me.input_t(k).Five_mech_zi > 0) Then
            Me.output_t(k).xsup_min_req = (Me.input_t(k).Five_mech_zi * (Me.output_t(k).xset_min - Me.input_t(k).xe_air) - (Me.input_t(k).Gint / Me.general.rho_a)) / Me.input_t(k).Five_mech_zi + Me.output_t(k).xset_min
        Else
            Me.output_t(k).xsup_min_req = 0
        End If

        If (Me.input_t(k).Five_mech_zi > 0) Then
            Me.output_t(k).xsup_max_req = (Me.input_t(k).Five_mech_zi * (Me.output_t(k).xset_max - Me.input_t(k).xe_air) - (Me.input_t(k).Gint / Me.general.rho_a)) / Me.input_t(k).Five_mech_zi + Me.output_t(k).xset_max
        Else
            Me.output_t(k).xsup_max_req = 0
        End If

        Me.output_t(k).xe_air = Me.input_t(k).xe_air

        ' With mechanical flow, the central supply takes outdoor humidity when it lies between the
        ' two required values, otherwise the required value it overshoots. Without flow, outdoor
        ' humidity passes through unchanged.
        If (Me.input_t(k).Five_mech_zi > 0) Then
            Me.output_t(k).xsup_central = 0

            If (Me.output_t(k).xe_air > Me.output_t(k).xsup_min_req And Me.output_t(k).xe_air < Me.output_t(k).xsup_max_req) Then
                Me.output_t(k).xsup_central = Me.output_t(k).xe_air
            End If

            If (Me.output_t(k).xe_air > Me.output_t(k).xsup_max_req) Then
                Me.output_t(k).xsup_central += Me.output_t(k).xsup_max_req
            End If

            If (Me.output_t(k).xe_air < Me.output_t(k).xsup_min_req) Then
                Me.output_t(k).xsup_central += Me.output_t(k).xsup_min_req
            End If

        Else
            Me.output_t(k).xsup_central = Me.output_t(k).xe_air
        End If

        Dim xZona_1 As Double
        Dim xZone_1 As Double

        ' The first step has no previous output, so both zone humidities are seeded from the
        ' outdoor H of step 0, scaled by 1/1000.
        If (k - 1) < 0 Then
            xZona_1 = Me.climate(k).H / 1000

            xZone_1 = xZona_1
        Else
            xZona_1 = Me.output_t(k - 1).xint_local_untreated
            xZone_1 = Me.output_t(k - 1).xint_central
        End If


        ' Mass balance over one step of cSeconds. Five_mech_zi (m³/s) and Gint (kg/s) are rates,
        ' so both are multiplied by cSeconds: supply humidity is weighted by
        ' rho_a·Five_mech_zi·cSeconds, the previous zone humidity by rho_a·netVol, and
        ' Gint·cSeconds is added. With zero flow this reduces to x_prev + Gint·cSeconds /
        ' (rho_a·netVol).
        Me.output_t(k).xint_central = (Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds * Me.output_t(k).xsup_central + (Me.input_t(k).Gint * cSeconds) + Me.general.rho_a * Me.general.netVol * xZone_1) / (Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds + Me.general.rho_a * Me.general.netVol)


        ' Same mass balance as xint_central, but with xsup (outdoor air) as supply and the
        ' previous untreated value as history, giving the humidity the zone would reach without
        ' treatment.
        Me.output_t(k).xint_local_untreated = (Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds * Me.input_t(k).xsup + (Me.input_t(k).Gint * cSeconds) + Me.general.rho_a * Me.general.netVol * xZona_1) / (Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds + Me.general.rho_a * Me.general.netVol)


        Me.output_t(k).xint_local = 0

        ' The untreated humidity is held between xset_min and xset_max: inside the band it is
        ' kept, above it becomes xset_max and below it becomes xset_min.
        If (Me.output_t(k).xint_local_untreated > Me.output_t(k).xset_min And Me.output_t(k).xint_local_untreated < Me.output_t(k).xset_max) Then
            Me.output_t(k).xint_local = Me.output_t(k).xint_local_untreated
        End If

        If (Me.output_t(k).xint_local_untreated > Me.output_t(k).xset_max) Then
            Me.output_t(k).xint_local += Me.output_t(k).xset_max
        End If

        If (Me.output_t(k).xint_local_untreated < Me.output_t(k).xset_min) Then
            Me.output_t(k).xint_local += Me.output_t(k).xset_min
        End If

        Dim xZonaLocal_1 As Double

        ' The history for the load terms is the previous step's treated (clamped) local humidity,
        ' not the untreated one.
        If (k - 1) < 0 Then
            xZonaLocal_1 = Me.climate(k).H / 1000
        Else
            xZonaLocal_1 = Me.output_t(k - 1).xint_local
        End If


        'NOT FORGET MINUS SIGN!
        'FiHUM_nd Me.output_t(k).xint_local > Me.output_t(k).xint_local_untreated

        If (Me.output_t(k).xint_local > Me.output_t(k).xint_local_untreated) Then
            ' When clamping raised the humidity, delta is the moisture mass needed in one step to
            ' bring supply air and zone air up to xset_min, net of internal release. Negative
            ' values are cut to zero, and h_we·delta/cSeconds turns the result into a
            ' humidification power.
            Dim delta As Double = ((Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds * (Me.output_t(k).xset_min - Me.input_t(k).xsup)) - (Me.input_t(k).Gint * cSeconds) + Me.general.rho_a * Me.general.netVol * (Me.output_t(k).xset_min - xZonaLocal_1))
            If (delta < 0) Then
                delta = 0
            End If
            Me.output_t(k).FiHUM_nd = Me.general.h_we * delta / cSeconds
        Else
            Me.output_t(k).FiHUM_nd = 0
        End If

        'NOT FORGET MINUS SIGN! -
        'FiDHU_nd Me.output_t(k).xint_local_untreated > Me.output_t(k).xint_local

        If (Me.output_t(k).xint_local < Me.output_t(k).xint_local_untreated) Then
            ' This is the reverse case: the mass to be removed to pull the zone down to xset_max,
            ' with internal release added. It is cut at zero and converted to a dehumidification
            ' power in the same way.
            Dim delta As Double = (-Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds * (Me.output_t(k).xset_max - Me.input_t(k).xsup)) + (Me.input_t(k).Gint * cSeconds) - Me.general.rho_a * Me.general.netVol * (Me.output_t(k).xset_max - xZonaLocal_1)
            If (delta < 0) Then
                delta = 0
            End If
            Me.output_t(k).FiDHU_nd = Me.general.h_we * delta / cSeconds
        Else
            Me.output_t(k).FiDHU_nd = 0
        End If

        'PARAMETRI CAM - SUMMER---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Same calculation as Calcola_output, but results go into the passed array pOutput_t. input_t
    ''' and climate are still read from this instance, and step k−1 is read from pOutput_t, so the
    ''' caller must fill it in order and set tetaint_a beforehand.
    ''' </summary>
    Public Sub Calcola_outputParziale(k As Integer, ByVal pOutput_t() As clEN_ISO_DIS_52016_Output_t)

        'PARAMETRI CAM - SUMMER---------------------------------------------------------------------------------

        'pressione di saturazione tetaint_a
        pOutput_t(k).psat_min = 611.2 * Exp(17.62 * pOutput_t(k).tetaint_a / (243.12 + pOutput_t(k).tetaint_a))
        'rapporto di miscelazione del set-point minimo
        pOutput_t(k).xset_min = 0.622 * (Me.general.Fiset_min / 100) * pOutput_t(k).psat_min / (Me.general.p_atm - (Me.general.Fiset_min / 100) * pOutput_t(k).psat_min)

        'rapporto di miscelazione del set-point massimo
        pOutput_t(k).xset_max = 0.622 * (Me.general.Fiset_max / 100) * pOutput_t(k).psat_min / (Me.general.p_atm - (Me.general.Fiset_max / 100) * pOutput_t(k).psat_min)

        If (Me.input_t(k).Five_mech_zi > 0) Then
            pOutput_t(k).xsup_min_req = (Me.input_t(k).Five_mech_zi * (pOutput_t(k).xset_min - Me.input_t(k).xe_air) - (Me.input_t(k).Gint / Me.general.rho_a)) / Me.input_t(k).Five_mech_zi + pOutput_t(k).xset_min
        Else
            pOutput_t(k).xsup_min_req = 0
        End If

        If (Me.input_t(k).Five_mech_zi > 0) Then
            pOutput_t(k).xsup_max_req = (Me.input_t(k).Five_mech_zi * (pOutput_t(k).xset_max - Me.input_t(k).xe_air) - (Me.input_t(k).Gint / Me.general.rho_a)) / Me.input_t(k).Five_mech_zi + pOutput_t(k).xset_max
        Else
            pOutput_t(k).xsup_max_req = 0
        End If

        pOutput_t(k).xe_air = Me.input_t(k).xe_air

        If (Me.input_t(k).Five_mech_zi > 0) Then
            pOutput_t(k).xsup_central = 0

            If (pOutput_t(k).xe_air > pOutput_t(k).xsup_min_req And pOutput_t(k).xe_air < pOutput_t(k).xsup_max_req) Then
                pOutput_t(k).xsup_central = pOutput_t(k).xe_air
            End If

            If (pOutput_t(k).xe_air > pOutput_t(k).xsup_max_req) Then
                pOutput_t(k).xsup_central += pOutput_t(k).xsup_max_req
            End If

            If (pOutput_t(k).xe_air < pOutput_t(k).xsup_min_req) Then
                pOutput_t(k).xsup_central += pOutput_t(k).xsup_min_req
            End If

        Else
            pOutput_t(k).xsup_central = pOutput_t(k).xe_air
        End If

        Dim xZona_1 As Double
        Dim xZone_1 As Double

        ' As in Calcola_output, step 0 is seeded from outdoor H/1000, and later steps chain on the
        ' passed array rather than on output_t.
        If (k - 1) < 0 Then
            xZona_1 = Me.climate(k).H / 1000

            xZone_1 = xZona_1
        Else
            xZona_1 = pOutput_t(k - 1).xint_local_untreated
            xZone_1 = pOutput_t(k - 1).xint_central
        End If


        pOutput_t(k).xint_central = (Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds * pOutput_t(k).xsup_central + (Me.input_t(k).Gint * cSeconds) + Me.general.rho_a * Me.general.netVol * xZone_1) / (Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds + Me.general.rho_a * Me.general.netVol)

        pOutput_t(k).xint_local_untreated = (Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds * Me.input_t(k).xsup + (Me.input_t(k).Gint * cSeconds) + Me.general.rho_a * Me.general.netVol * xZona_1) / (Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds + Me.general.rho_a * Me.general.netVol)

        pOutput_t(k).xint_local = 0

        If (pOutput_t(k).xint_local_untreated > pOutput_t(k).xset_min And pOutput_t(k).xint_local_untreated < pOutput_t(k).xset_max) Then
            pOutput_t(k).xint_local = pOutput_t(k).xint_local_untreated
        End If

        If (pOutput_t(k).xint_local_untreated > pOutput_t(k).xset_max) Then
            pOutput_t(k).xint_local += pOutput_t(k).xset_max
        End If

        If (pOutput_t(k).xint_local_untreated < pOutput_t(k).xset_min) Then
            pOutput_t(k).xint_local += pOutput_t(k).xset_min
        End If

        Dim xZonaLocal_1 As Double

        If (k - 1) < 0 Then
            xZonaLocal_1 = Me.climate(k).H / 1000
        Else
            xZonaLocal_1 = pOutput_t(k - 1).xint_local
        End If


        'NOT FORGET MINUS SIGN!
        'FiHUM_nd Me.output_t(k).xint_local > Me.output_t(k).xint_local_untreated

        If (pOutput_t(k).xint_local > pOutput_t(k).xint_local_untreated) Then
            Dim delta As Double = ((Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds * (pOutput_t(k).xset_min - Me.input_t(k).xsup)) - (Me.input_t(k).Gint * cSeconds) + Me.general.rho_a * Me.general.netVol * (pOutput_t(k).xset_min - xZonaLocal_1))
            If (delta < 0) Then
                delta = 0
            End If
            pOutput_t(k).FiHUM_nd = Me.general.h_we * delta / cSeconds
        Else
            pOutput_t(k).FiHUM_nd = 0
        End If

        'NOT FORGET MINUS SIGN! -
        'FiDHU_nd Me.output_t(k).xint_local_untreated > Me.output_t(k).xint_local

        If (pOutput_t(k).xint_local < pOutput_t(k).xint_local_untreated) Then
            Dim delta As Double = (-Me.general.rho_a * Me.input_t(k).Five_mech_zi * cSeconds * (pOutput_t(k).xset_max - Me.input_t(k).xsup)) + (Me.input_t(k).Gint * cSeconds) - Me.general.rho_a * Me.general.netVol * (pOutput_t(k).xset_max - xZonaLocal_1)
            If (delta < 0) Then
                delta = 0
            End If
            pOutput_t(k).FiDHU_nd = Me.general.h_we * delta / cSeconds
        Else
            pOutput_t(k).FiDHU_nd = 0
        End If

        'PARAMETRI CAM - SUMMER---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Computes and caches global, diffuse and direct irradiance for time step Tstepi on a surface
    ''' identified by betaGamma, formatted as "number|number". Repeated calls with the same key
    ''' return at once. Any statement that raises is skipped because of On Error Resume Next.
    ''' </summary>
    Public Sub CalcolaBetaGamma(Tstepi As Integer, betaGamma As String)

        On Error Resume Next

        ' The three per-step dictionaries are created on demand, and only the global one is
        ' checked to decide whether the key is already cached.
        If Me.climate(Tstepi).I_sol_All Is Nothing Then Me.climate(Tstepi).I_sol_All = New Dictionary(Of String, Double)
        If Me.climate(Tstepi).I_sol_dif_All Is Nothing Then Me.climate(Tstepi).I_sol_dif_All = New Dictionary(Of String, Double)
        If Me.climate(Tstepi).I_sol_dir_All Is Nothing Then Me.climate(Tstepi).I_sol_dir_All = New Dictionary(Of String, Double)
        If Me.climate(Tstepi).I_sol_All.ContainsKey(betaGamma) Then Return

        ' Both parts go through CDbl, which parses using the current culture's number format.
        Dim pBeta = CDbl(betaGamma.Split("|"c)(0))
        Dim pGamma = CDbl(betaGamma.Split("|"c)(1))

        Dim pClimate As clEN_ISO_DIS_52016_Climate = Me.climate(Tstepi)
        ' The albedo comes from the project's monthly table. climate month is 1-based, hence month
        ' − 1.
        Dim albedo = TERMOLOG.Archivi.clProgetto.function_Albedo(ClGlobal.prog.Albedo_Mensile(pClimate.month - 1))

        Dim pLatitudine As Double = Me.latitudine
        Dim pLongitudine As Double = Me.Longitudine
        Dim pTimeZone As Double = Me.TimeZone

        Dim year As Integer = pClimate.year
        Dim month As Integer = pClimate.month
        Dim day As Integer = pClimate.monthday
        Dim hour As Double = pClimate.hour

        Dim I_sol As Double = pClimate.I_sol
        Dim I_sol_DifFromPowerSun As Double = pClimate.I_sol_Dif
        Dim I_sol_DirFromPowerSun As Double = pClimate.I_sol_Dir
        ' The argument mapping is: monthly albedo as beta, the key's second number negated as
        ' gamma, and the key's first number as alpha.
        Dim beta As Double = albedo
        Dim gamma As Double = -pGamma
        Dim alpha As Double = pBeta

        Dim I_sol_dif_beta As Double
        Dim I_sol_dir_beta As Double

        ' The diffuse and direct components are passed as the last two arguments and stored after
        ' the call, alongside the returned global value.
        Dim I_sol_global As Double = clEN_ISO_DIS_52016_Climate.irradiazioneBetaGamma2(pLatitudine, pLongitudine, pTimeZone, year, month, day, hour, I_sol, I_sol_DifFromPowerSun, I_sol_DirFromPowerSun, beta, gamma, alpha, 0, 0, 0, I_sol_dif_beta, I_sol_dir_beta)

        ' All three values are stored under the same key, which keeps the dictionaries in step for
        ' later lookups.
        Me.climate(Tstepi).I_sol_All.Add(betaGamma, I_sol_global)
        Me.climate(Tstepi).I_sol_dif_All.Add(betaGamma, I_sol_dif_beta)
        Me.climate(Tstepi).I_sol_dir_All.Add(betaGamma, I_sol_dir_beta)

    End Sub

End Class

End Namespace
