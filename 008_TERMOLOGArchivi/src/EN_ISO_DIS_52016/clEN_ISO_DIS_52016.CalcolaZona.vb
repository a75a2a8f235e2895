' Runs the time-step energy and humidity calculation for one thermal zone, or for each room of
' that zone in turn. CalcolaZona builds the input_t rows from climate and schedule, builds the
' pDizTau window shading ranges from the schedulings, and seeds output_t through Calcola_output.
' It then hands the instance either to an external executable or to one of four internal matrix
' solvers. When the run is not cancelled, it averages and saves the results. CalcolaBetaGamma
' fills a per-step cache of tilted-surface irradiance keyed by a "beta|gamma" string.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Strumenti
Namespace EN_ISO_DIS_52016
Partial Public Class clEN_ISO_DIS_52016
    Implements ICloneable, IXmlSerializable
    ''' <summary>
    ''' When true, the per-room loop in CalcolaZona stops before the next room, and the averaging
    ''' and saving after the internal solvers are skipped.
    ''' </summary>
    Public calcoloAnnullato As Boolean = False

#Region "Variabili"
#Region "Threading"
#End Region
#End Region

#Region "Eventi"
#End Region

#Region "Funzioni di Calcolo Orario"
    ''' <summary>
    ''' Works in two modes. With CalcolaLocaliSingolarmente set and no current room, it sets
    ''' LastGUIDLocale to each room of LastZona and calls itself, so every nested call takes the
    ''' Else branch. Otherwise it runs the full pipeline for the current zone and room. Exceptions
    ''' are not trapped and reach the caller.
    ''' </summary>
    Private Sub CalcolaZona()
        'Gestione dell'errore
        On Error GoTo 0
        ' Runs with the identifiers as they are on entry: the zone-level call passes an empty
        ' room, and each nested call passes the room it was given.
        EliminaCalcoloZona(GUIDZona, LastGUIDLocale)

        If CalcolaLocaliSingolarmente AndAlso
            String.IsNullOrEmpty(LastGUIDLocale) Then
            Dim zona As clProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.Zone(LastZona)
            ' Locali_GUID is read 1-based, from 1 to numLoc.
            For r As Integer = 1 To zona.numLoc
                If calcoloAnnullato Then Exit For
                LastGUIDLocale = zona.Locali_GUID(r)
                ' An empty room GUID is skipped, because recursing with it would satisfy the outer
                ' condition again and re-enter this loop without end.
                If String.IsNullOrEmpty(LastGUIDLocale) Then Continue For
                CalcolaZona()
            Next
            zona = Nothing
            ' Cleared so that later calls and result identifiers are zone-level again.
            LastGUIDLocale = ""
        Else
            Dim StaLavorando As Boolean = False
            Dim NumeroRighe As Integer
            Dim i As Integer
            Dim Max2 As Integer
            Dim diziStru As Dictionary(Of Integer, clEN_ISO_DIS_52016_Structure)
            Dim schedulings As clSchedulings
            Dim DalDate As Date
            Dim AlDate As Date

            Dim d1 As Date

            Dim d2 As Date
            Dim Seconds As Integer

            RaiseEvent Inizio(LastZona)
            Dim c_a As Double

            ' Handlers receive this instance and the zone and room identifiers. If StaLavorando
            ' comes back true, nothing is calculated.
            RaiseEvent SettaDatiZona(Me, StaLavorando, LastZona, LastGUIDLocale)

            If StaLavorando Then Exit Sub

            If Not Check() Then Exit Sub

            ' NumeroRighe is the number of hours in the period. Both input_t and output_t are
            ' sized to it, and a row is filled for every TimeStep hours.
            NumeroRighe = HoursCount()


            ReDim input_t(NumeroRighe - 1)

            ' Seconds is the length of one step in seconds, stored in each row's deltat.
            Seconds = general.TimeStep * cSeconds


            ' Max2 is the 1-based hour and i is the 0-based row, starting at 0. climate(i) and
            ' schedule(i) are read by row, so they need at least as many entries as rows filled.
            ' Example: with TimeStep 1 and 8760 hours, rows 0 to 8759 hold hours 1 to 8760.
            For Max2 = 1 To NumeroRighe Step general.TimeStep

                input_t(i) = New clEN_ISO_DIS_52016_Input_t

                input_t(i).t = Max2	'secondo colonna B (valore massimo 8760 per calcolo annuale; is the i-th hour of the calculation)

                input_t(i).deltat = Seconds	'secondo colonna C (valore massimo 3600)

                input_t(i).month = climate(i).month	'secondo colonna D (valore massimo 12 - riferito ai differenti file climatici creati dall'utente per ogni mese)
                input_t(i).week = climate(i).week	'secondo colonna E (valore massimo 52 - riferito ai differenti file climatici creati dall'utente per ogni settimana)
                input_t(i).day_week = climate(i).day	'secondo colonna F (valore massimo 7 - giorno della settimana: lunedì = 1, domenica = 7)
                input_t(i).hours_week = climate(i).hour	'secondo colonna G (valore massimo 168 - ora del giorno: 0-23)

                input_t(i).Five_zi_su_Ause_zi = schedule(i).vent	'(m³/(h*m²) or l/(s*m²) - volume rate

                input_t(i).Fiint_zi_su_Ause_zi = schedule(i).internalGain	'secondo colonna I (W/m²) - Valori di potenza Nominale o Sensibile


                input_t(i).tetasetp_H = schedule(i).setPointH	'(°C)
                input_t(i).tetasetp_C = schedule(i).setPointC	'(°C)
                input_t(i).Occupancy = schedule(i).occupancy	'secondo colonna J (users; percentage)

                ' Per-area schedule rates times A_use give zone totals. For example, 2 m³/(h·m²)
                ' over 50 m² gives 100 m³/h.
                input_t(i).Five_zi = input_t(i).Five_zi_su_Ause_zi * general.A_use	'colonna K input_t (m³/h)

                ' A value of 999 means the schedule gives no inlet temperature, so outdoor air
                ' temperature is used as the supply temperature.
                If Not schedule(i).InletAirTemp = 999 Then
                    input_t(i).tetasup = schedule(i).InletAirTemp
                Else
                    input_t(i).tetasup = climate(i).tetae_air
                End If


                input_t(i).Fiint_zi = input_t(i).Fiint_zi_su_Ause_zi * general.A_use	'colonna M input_t (W)
                input_t(i).OK = schedule(i).OK	'colonna N input_t (-)
                ' Moisture gain per area times A_use, divided by cSeconds to turn it into a rate
                ' per second.
                input_t(i).Gint = schedule(i).Moisture * general.A_use / cSeconds	'colonna O input_t (g/s)
                input_t(i).Five_mech_zi = schedule(i).vent * general.A_use	'colonna P input_t (m³/h)
                ' Climate humidity H is multiplied by 0.001 to give the kg/kg of the column
                ' comment. The supply humidity below starts equal to it.
                input_t(i).xe_air = climate(i).H * 0.001	'colonna R input_t (kg/kg)
                input_t(i).xsup = input_t(i).xe_air
                i += 1

                'tetaint_op tetaint_a tetaint_rm stabiliti dagli output_t solo per OK>0
            Next

            'INVERTO TAU DELLE FINESTRE VERSO IL MODELLO.
            'PER OGNI FINESTRA CERCO LA STRUTTURA CORRISPONDENTE.
            'Prendo l'array per settare le tau
            diziStru = New Dictionary(Of Integer, clEN_ISO_DIS_52016_Structure)
            ' Indexes window structures (Subtype W) by Id, keeping the first when an Id repeats.
            ' The shading loop reads DeltaR from here.
            For j As Integer = 0 To structures.Count - 1
                If structures(j).Subtype = E_SUBTYPE.W Then
                    If diziStru.ContainsKey(structures(j).Id) = False Then
                        diziStru.Add(structures(j).Id, structures(j))
                    End If
                End If
            Next

            schedulings = ClGlobal.getScheduling()

            ' Rebuilt on every call, so ranges from an earlier zone or room never carry over. It
            ' stays empty when CONFRONTA_HoSchermature is true.
            pDizTau = New List(Of TauWindows)

            d1 = DataStart
            d2 = DataEnd

            If Not CONFRONTA_HoSchermature Then
                For i = 0 To schedulings.Count - 1
                    ' Only schedulings tied to a window (IdSerramento greater than 0) produce
                    ' shading ranges.
                    If schedulings(i).IdSerramento > 0 Then

                        Dim tauW As New TauWindows
                        tauW.id = schedulings(i).IdSerramento
                        ' Day and month of the range are placed in the year of DataEnd. If the end
                        ' then falls before the start, as for a November to March range, the start
                        ' moves back one year.
                        DalDate = New Date(d2.Year, schedulings(i).Dal.Date.Month, schedulings(i).Dal.Date.Day)
                        AlDate = New Date(d2.Year, schedulings(i).Al.Date.Month, schedulings(i).Al.Date.Day)
                        If AlDate < DalDate Then DalDate = DalDate.AddYears(-1)

                        ' da and a are hour offsets from DataStart. da is clamped at 0. a adds 24
                        ' so the whole last day is included. Example: an end day 10 days after
                        ' DataStart at midnight gives a = 240 + 24 = 264.
                        tauW.da = DateDiff(DateInterval.Hour, d1, DalDate)
                        If tauW.da < 0 Then tauW.da = 0
                        tauW.a = DateDiff(DateInterval.Hour, d1, AlDate) + 24

                        ' Only the first entry of ListaCalcolo supplies the irradiance control,
                        ' its thresholds and time shift, and the ON/OFF tau values.
                        tauW.ControlloI = schedulings(i).ListaCalcolo(0).Controllo
                        tauW.IThreshold_min = schedulings(i).ListaCalcolo(0).IControlloMin
                        tauW.IThreshold_max = schedulings(i).ListaCalcolo(0).IControlloMax
                        tauW.IThreshold_TimeShift = schedulings(i).ListaCalcolo(0).IControlloH

                        tauW.TauOFF = schedulings(i).ListaCalcolo(0).TauOFF
                        tauW.TauON = schedulings(i).ListaCalcolo(0).TauON
                        tauW.Tau = New Double(23) {}
                        tauW.DeltaR = New Double(23) {}

                        ' Tau and DeltaR hold one value per hour of the day (index 0 to 23), taken
                        ' from row 1 of Presenza. DeltaR is non-zero only for hours with
                        ' ChiusuraOscurante set and when the window has a matching structure in
                        ' diziStru.
                        For k = 1 To 24
                            tauW.Tau(k - 1) = schedulings(i).ListaCalcolo(0).Presenza(1, k).Tau
                            If schedulings(i).ListaCalcolo(0).Presenza(1, k).ChiusuraOscurante AndAlso
                                diziStru.ContainsKey(schedulings(i).IdSerramento) Then
                                tauW.DeltaR(k - 1) = diziStru(schedulings(i).IdSerramento).DeltaR
                            Else
                                tauW.DeltaR(k - 1) = 0
                            End If
                        Next
                        pDizTau.Add(tauW)

                        ' A range touching December or crossing the new year gets a second copy
                        ' placed in the start year, with its start clamped to hour 0, so the part
                        ' that falls at the beginning of the period is covered.
                        If DalDate.Month = 12 OrElse AlDate.Month = 12 OrElse AlDate.Year <> DalDate.Year Then
                            tauW = New TauWindows

                            tauW.id = schedulings(i).IdSerramento
                            DalDate = New Date(d1.Year, schedulings(i).Dal.Date.Month, schedulings(i).Dal.Date.Day)
                            AlDate = New Date(d1.Year, schedulings(i).Al.Date.Month, schedulings(i).Al.Date.Day)
                            ' In this copy a wrapping range is resolved the other way: the end
                            ' moves forward one year instead of the start moving back.
                            If AlDate < DalDate Then AlDate = AlDate.AddYears(1)

                            tauW.da = DateDiff(DateInterval.Hour, d1, DalDate)
                            tauW.a = DateDiff(DateInterval.Hour, d1, AlDate) + 24

                            tauW.ControlloI = schedulings(i).ListaCalcolo(0).Controllo
                            tauW.IThreshold_min = schedulings(i).ListaCalcolo(0).IControlloMin
                            tauW.IThreshold_max = schedulings(i).ListaCalcolo(0).IControlloMax
                            tauW.IThreshold_TimeShift = schedulings(i).ListaCalcolo(0).IControlloH

                            tauW.TauOFF = schedulings(i).ListaCalcolo(0).TauOFF
                            tauW.TauON = schedulings(i).ListaCalcolo(0).TauON

                            If tauW.da < 0 Then tauW.da = 0

                            tauW.Tau = New Double(23) {}
                            tauW.DeltaR = New Double(23) {}
                            For k = 1 To 24
                                tauW.Tau(k - 1) = schedulings(i).ListaCalcolo(0).Presenza(1, k).Tau
                                If schedulings(i).ListaCalcolo(0).Presenza(1, k).ChiusuraOscurante AndAlso
                                    diziStru.ContainsKey(schedulings(i).IdSerramento) Then
                                    tauW.DeltaR(k - 1) = diziStru(schedulings(i).IdSerramento).DeltaR
                                Else
                                    tauW.DeltaR(k - 1) = 0
                                End If
                            Next
                            pDizTau.Add(tauW)
                        End If
                    End If
                Next
            End If


            ' Filled with the same Max2 and i stepping as input_t, so output_t(i) always pairs
            ' with input_t(i).
            ReDim output_t(NumeroRighe - 1)

            ' Volumetric heat capacity of air, c_a times rho_a. Multiplied by the zone flow below,
            ' it gives Hve.
            c_a = (general.c_a * general.rho_a)	'colonna m output - Formule
            i = 0
            For Max2 = 1 To NumeroRighe Step general.TimeStep
                output_t(i) = New clEN_ISO_DIS_52016_Output_t

                output_t(i).t = Max2	'secondo colonna B (valore massimo 8760 per calcolo annuale; is the i-th hour of the calculation)

                output_t(i).month = input_t(i).month	'secondo colonna D (valore massimo 12 - riferito ai differenti file climatici creati dall'utente per ogni mese)
                output_t(i).week = input_t(i).week	'secondo colonna E (valore massimo 52 - riferito ai differenti file climatici creati dall'utente per ogni settimana)
                output_t(i).day_week = input_t(i).day_week	'secondo colonna F (valore massimo 7 - giorno della settimana: lunedì = 1, domenica = 7)
                output_t(i).hours_week = input_t(i).hours_week	'secondo colonna G (valore massimo 168 - ora del giorno: 0-23)

                output_t(i).Hve = c_a * input_t(i).Five_zi	'colonna M input_t (m³)
                output_t(i).Fiint_zi = input_t(i).Fiint_zi	'colonna X output_t (W) ATTENZIONE - calcolati in h_inf (in base all'output degli impianti di riscaldamento e raffrescamento) salvo che sia definito un valore di potenza convettivo, radiativo e latente

                ' Load and temperatures start at 0 and are left for the solver to fill.
                ' Calcola_output is called next with tetaint_a = 0, so its saturation pressure
                ' here is 611.2 Pa.
                output_t(i).FiHC_nd = 0

                output_t(i).tetaint_op = 0
                output_t(i).tetaint_a = 0
                output_t(i).tetaint_rm = 0

                Calcola_output(i)

                i += 1

            Next

            ' The external engine is used only when Programma.isLogical is set and a
            ' motoreEsterno.txt file exists in the user folder. And evaluates both sides, so the
            ' file check runs in every case.
            Dim motoreEsterno = (TERMOLOG.Strumenti.Programma.isLogical And System.IO.File.Exists(IO.Path.Combine(Programma.Folder_My(True), "motoreEsterno.txt")))
            If motoreEsterno Then
                ' The socket values are kept before the run and written back after
                ' CaricaRisultatiZona, so the values passed to the process are still in general
                ' afterwards.
                Dim res_socketTX = general.socketTX
                Dim res_socketRX = general.socketRX

                ' The whole instance is serialized through WriteXml to a temp file named after
                ' zone and room. Its name always has the "_" separator, even when the room is
                ' empty.
                Dim file As String = System.IO.Path.Combine(ClGlobal.folderTemp, "istanzaMotore_" & GUIDZona & "_" & LastGUIDLocale & ".xml")
                Dim writer As New IO.StreamWriter(file)
                Dim xmlWriter As New Xml.XmlTextWriter(writer)
                Me.WriteXml(xmlWriter)
                xmlWriter.Close()
                writer.Close()

                Dim App_xml = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "EN_ISO_DIS_52016.exe")
                ' Arguments are the XML file, the temp folder and the two socket values, each
                ' quoted. WaitForExit blocks until the process ends, so the results are ready
                ' before loading.
                Dim pro As Process = Process.Start(App_xml, """" & file & """ """ & ClGlobal.folderTemp & """ """ & res_socketTX & """ """ & res_socketRX & """")
                pro.WaitForExit()

                ' The results key is the zone GUID, with "_" and the room GUID appended only when
                ' a room is set.
                Dim ID_zona = GUIDZona
                If LastGUIDLocale <> "" Then
                    ID_zona &= "_" & LastGUIDLocale
                End If
                Me.CaricaRisultatiZona(ID_zona)

                general.socketTX = res_socketTX
                general.socketRX = res_socketRX
            Else
                ' One of four internal solvers is chosen from appendiceNaevlarix and
                ' AbilitaCalcoloRapido.
                If ClGlobal.prog.appendiceNaevlarix Then
                    If TERMOLOG.Strumenti.Programma.AbilitaCalcoloRapido Then
                        FillMatrix_AN_MT()
                    Else
                        FillMatrix_AN()
                    End If
                Else
                    If TERMOLOG.Strumenti.Programma.AbilitaCalcoloRapido Then
                        FillMatrix_MT()
                    Else
                        FillMatrix()
                    End If
                End If
                ' Daily means, then annual values, then statistics, then saving, in this order.
                ' None of them runs after a cancellation.
                If Not calcoloAnnullato Then
                    MedieGiornaliere()
                    ValoriAnnuali()
                    Stat()
                    Me.SalvaRisultatiZona()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Computes the humidity balance of row k. Setpoint humidity ratios come from the air
    ''' temperature, the supply ratio is kept between the required limits, indoor ratios follow from
    ''' a mass balance with the previous row, and humidification or dehumidification power is
    ''' derived from them. Row k-1 must already be computed.
    ''' </summary>
    Public Sub Calcola_output(k As Integer)

        ' Saturation vapour pressure in Pa by the Magnus formula, from tetaint_a. At 0 °C it is
        ' 611.2.
        output_t(k).psat_min = 611.2 * Math.Exp(17.62 * output_t(k).tetaint_a / (243.12 + output_t(k).tetaint_a))
        ' Humidity ratio at relative humidity Fiset_min (in percent): 0.622·φ·psat/(p_atm −
        ' φ·psat). Example: 40 % at 611.2 Pa with p_atm 101325 gives 0.622·244.48/101080.5 ≈
        ' 0.00150 kg/kg. xset_max uses the same psat with Fiset_max.
        output_t(k).xset_min = 0.622 * (general.Fiset_min / 100) * output_t(k).psat_min / (general.p_atm - (general.Fiset_min / 100) * output_t(k).psat_min)
        output_t(k).xset_max = 0.622 * (general.Fiset_max / 100) * output_t(k).psat_min / (general.p_atm - (general.Fiset_max / 100) * output_t(k).psat_min)


        ' Supply humidity that would hold the room at xset_min given the moisture gain. With no
        ' mechanical flow it is set to 0, which also avoids dividing by zero.
        If input_t(k).Five_mech_zi > 0 Then
            output_t(k).xsup_min_req = (input_t(k).Five_mech_zi * (output_t(k).xset_min - input_t(k).xe_air) - input_t(k).Gint / general.rho_a) / input_t(k).Five_mech_zi + output_t(k).xset_min
        Else
            output_t(k).xsup_min_req = 0
        End If
        If input_t(k).Five_mech_zi > 0 Then
            output_t(k).xsup_max_req = (input_t(k).Five_mech_zi * (output_t(k).xset_max - input_t(k).xe_air) - input_t(k).Gint / general.rho_a) / input_t(k).Five_mech_zi + output_t(k).xset_max
        Else
            output_t(k).xsup_max_req = 0
        End If

        output_t(k).xe_air = input_t(k).xe_air

        ' With mechanical ventilation the central supply takes outdoor humidity when it lies
        ' strictly between the two required values. It takes the upper value when outdoor is above
        ' it, and the lower value when outdoor is below it.
        If input_t(k).Five_mech_zi > 0 Then

            output_t(k).xsup_central = 0

            If output_t(k).xe_air > output_t(k).xsup_min_req AndAlso
                output_t(k).xe_air < output_t(k).xsup_max_req Then
                output_t(k).xsup_central = output_t(k).xe_air
            End If
            If output_t(k).xe_air > output_t(k).xsup_max_req Then
                output_t(k).xsup_central += output_t(k).xsup_max_req
            End If
            If output_t(k).xe_air < output_t(k).xsup_min_req Then
                output_t(k).xsup_central += output_t(k).xsup_min_req
            End If

        Else
            ' Without mechanical flow the supply is simply outdoor air.
            output_t(k).xsup_central = output_t(k).xe_air
        End If

        Dim xint_local_untreated_prec As Double
        Dim xint_central_prec As Double

        ' The first row has no predecessor, so the previous indoor values are seeded with outdoor
        ' humidity from climate(0), scaled like xe_air.
        If k - 1 < 0 Then
            xint_local_untreated_prec = climate(k).H / 1000
            xint_central_prec = xint_local_untreated_prec
        Else
            xint_local_untreated_prec = output_t(k - 1).xint_local_untreated
            xint_central_prec = output_t(k - 1).xint_central
        End If

        ' Moisture mass balance over one step: the new value is the previous room value and the
        ' supply value, weighted by rho_a·netVol and rho_a·Five_mech_zi·cSeconds, plus Gint·cSeconds
        ' (Five_mech_zi and Gint are rates per second, the step lasts cSeconds). If both
        ' ventilation and netVol are zero, the Double division gives NaN.
        output_t(k).xint_central = (general.rho_a * input_t(k).Five_mech_zi * cSeconds * output_t(k).xsup_central + input_t(k).Gint * cSeconds + general.rho_a * general.netVol * xint_central_prec) /
             (general.rho_a * input_t(k).Five_mech_zi * cSeconds + general.rho_a * general.netVol)
        ' Same balance as xint_central, but with the untreated supply xsup instead of
        ' xsup_central.
        output_t(k).xint_local_untreated = (general.rho_a * input_t(k).Five_mech_zi * cSeconds * input_t(k).xsup + input_t(k).Gint * cSeconds + general.rho_a * general.netVol * xint_local_untreated_prec) /
                         (general.rho_a * input_t(k).Five_mech_zi * cSeconds + general.rho_a * general.netVol)

        ' Indoor humidity is held at the setpoints: untreated when strictly between them, xset_max
        ' above, xset_min below.
        output_t(k).xint_local = 0
        If output_t(k).xint_local_untreated > output_t(k).xset_min AndAlso
            output_t(k).xint_local_untreated < output_t(k).xset_max Then
            output_t(k).xint_local = output_t(k).xint_local_untreated
        End If
        If output_t(k).xint_local_untreated > output_t(k).xset_max Then
            output_t(k).xint_local += output_t(k).xset_max
        End If
        If output_t(k).xint_local_untreated < output_t(k).xset_min Then
            output_t(k).xint_local += output_t(k).xset_min
        End If

        Dim xint_local_prec As Double
        If k - 1 < 0 Then
            xint_local_prec = climate(k).H / 1000
        Else
            xint_local_prec = output_t(k - 1).xint_local
        End If

        ' Holding indoor humidity raised it, so moisture must be added. The moisture mass needed
        ' to reach xset_min over the step, less internal gain, is floored at 0. It is then
        ' multiplied by h_we and divided by cSeconds to give a power.
        If output_t(k).xint_local > output_t(k).xint_local_untreated Then
            Dim tmpFiHUM_nd As Double = general.rho_a * input_t(k).Five_mech_zi * cSeconds * (output_t(k).xset_min - input_t(k).xsup) - input_t(k).Gint * cSeconds +
                general.rho_a * general.netVol * (output_t(k).xset_min - xint_local_prec)
            If tmpFiHUM_nd < 0 Then
                tmpFiHUM_nd = 0
            End If

            output_t(k).FiHUM_nd = general.h_we * tmpFiHUM_nd / cSeconds
        Else
            output_t(k).FiHUM_nd = 0
        End If


        ' Mirror of the humidification case. Moisture to remove, relative to xset_max, is floored
        ' at 0 and converted to power the same way.
        If output_t(k).xint_local < output_t(k).xint_local_untreated Then

            Dim tmpFiDHU_nd As Double = -general.rho_a * input_t(k).Five_mech_zi * cSeconds * (output_t(k).xset_max - input_t(k).xsup) + input_t(k).Gint * cSeconds -
                  general.rho_a * general.netVol * (output_t(k).xset_max - xint_local_prec)

            If tmpFiDHU_nd < 0 Then
                tmpFiDHU_nd = 0
            End If

            output_t(k).FiDHU_nd = general.h_we * tmpFiDHU_nd / cSeconds
        Else
            output_t(k).FiDHU_nd = 0
        End If

    End Sub
    ''' <summary>
    ''' Same humidity balance as Calcola_output, but written into a caller-supplied array. It still
    ''' reads input_t and climate. The previous row is taken from pOutput_t(k-1), so the caller's
    ''' array must hold row k-1 already computed.
    ''' </summary>
    Public Sub Calcola_outputParziale(k As Integer, pOutput_t() As clEN_ISO_DIS_52016_Output_t)

        pOutput_t(k).psat_min = 611.2 * Math.Exp(17.62 * pOutput_t(k).tetaint_a / (243.12 + pOutput_t(k).tetaint_a))
        pOutput_t(k).xset_min = 0.622 * (general.Fiset_min / 100) * pOutput_t(k).psat_min / (general.p_atm - (general.Fiset_min / 100) * pOutput_t(k).psat_min)
        pOutput_t(k).xset_max = 0.622 * (general.Fiset_max / 100) * pOutput_t(k).psat_min / (general.p_atm - (general.Fiset_max / 100) * pOutput_t(k).psat_min)


        If input_t(k).Five_mech_zi > 0 Then
            pOutput_t(k).xsup_min_req = (input_t(k).Five_mech_zi * (pOutput_t(k).xset_min - input_t(k).xe_air) - input_t(k).Gint / general.rho_a) / input_t(k).Five_mech_zi + pOutput_t(k).xset_min
        Else
            pOutput_t(k).xsup_min_req = 0
        End If
        If input_t(k).Five_mech_zi > 0 Then
            pOutput_t(k).xsup_max_req = (input_t(k).Five_mech_zi * (pOutput_t(k).xset_max - input_t(k).xe_air) - input_t(k).Gint / general.rho_a) / input_t(k).Five_mech_zi + pOutput_t(k).xset_max
        Else
            pOutput_t(k).xsup_max_req = 0
        End If

        pOutput_t(k).xe_air = input_t(k).xe_air

        If input_t(k).Five_mech_zi > 0 Then

            pOutput_t(k).xsup_central = 0

            If pOutput_t(k).xe_air > pOutput_t(k).xsup_min_req AndAlso
                pOutput_t(k).xe_air < pOutput_t(k).xsup_max_req Then
                pOutput_t(k).xsup_central = pOutput_t(k).xe_air
            End If
            If pOutput_t(k).xe_air > pOutput_t(k).xsup_max_req Then
                pOutput_t(k).xsup_central += pOutput_t(k).xsup_max_req
            End If
            If pOutput_t(k).xe_air < pOutput_t(k).xsup_min_req Then
                pOutput_t(k).xsup_central += pOutput_t(k).xsup_min_req
            End If

        Else
            pOutput_t(k).xsup_central = pOutput_t(k).xe_air
        End If

        Dim xint_local_untreated_prec As Double
        Dim xint_central_prec As Double

        If k - 1 < 0 Then
            xint_local_untreated_prec = climate(k).H / 1000
            xint_central_prec = xint_local_untreated_prec
        Else
            xint_local_untreated_prec = pOutput_t(k - 1).xint_local_untreated
            xint_central_prec = pOutput_t(k - 1).xint_central
        End If

        pOutput_t(k).xint_central = (general.rho_a * input_t(k).Five_mech_zi * cSeconds * pOutput_t(k).xsup_central + input_t(k).Gint * cSeconds + general.rho_a * general.netVol * xint_central_prec) /
             (general.rho_a * input_t(k).Five_mech_zi * cSeconds + general.rho_a * general.netVol)
        pOutput_t(k).xint_local_untreated = (general.rho_a * input_t(k).Five_mech_zi * cSeconds * input_t(k).xsup + input_t(k).Gint * cSeconds + general.rho_a * general.netVol * xint_local_untreated_prec) /
                         (general.rho_a * input_t(k).Five_mech_zi * cSeconds + general.rho_a * general.netVol)

        pOutput_t(k).xint_local = 0
        If pOutput_t(k).xint_local_untreated > pOutput_t(k).xset_min AndAlso
            pOutput_t(k).xint_local_untreated < pOutput_t(k).xset_max Then
            pOutput_t(k).xint_local = pOutput_t(k).xint_local_untreated
        End If
        If pOutput_t(k).xint_local_untreated > pOutput_t(k).xset_max Then
            pOutput_t(k).xint_local += pOutput_t(k).xset_max
        End If
        If pOutput_t(k).xint_local_untreated < pOutput_t(k).xset_min Then
            pOutput_t(k).xint_local += pOutput_t(k).xset_min
        End If

        Dim xint_local_prec As Double
        If k - 1 < 0 Then
            xint_local_prec = climate(k).H / 1000
        Else
            xint_local_prec = pOutput_t(k - 1).xint_local
        End If

        If pOutput_t(k).xint_local > pOutput_t(k).xint_local_untreated Then
            Dim tmpFiHUM_nd As Double = general.rho_a * input_t(k).Five_mech_zi * cSeconds * (pOutput_t(k).xset_min - input_t(k).xsup) - input_t(k).Gint * cSeconds +
                general.rho_a * general.netVol * (pOutput_t(k).xset_min - xint_local_prec)
            If tmpFiHUM_nd < 0 Then
                tmpFiHUM_nd = 0
            End If

            pOutput_t(k).FiHUM_nd = general.h_we * tmpFiHUM_nd / cSeconds
        Else
            pOutput_t(k).FiHUM_nd = 0
        End If


        If pOutput_t(k).xint_local < pOutput_t(k).xint_local_untreated Then

            Dim tmpFiDHU_nd As Double = -general.rho_a * input_t(k).Five_mech_zi * cSeconds * (pOutput_t(k).xset_max - input_t(k).xsup) + input_t(k).Gint * cSeconds -
                  general.rho_a * general.netVol * (pOutput_t(k).xset_max - xint_local_prec)

            If tmpFiDHU_nd < 0 Then
                tmpFiDHU_nd = 0
            End If

            pOutput_t(k).FiDHU_nd = general.h_we * tmpFiDHU_nd / cSeconds
        Else
            pOutput_t(k).FiDHU_nd = 0
        End If


    End Sub

#End Region
    ''' <summary>
    ''' init runs first, then an empty dictionary of threads keyed by integer is created.
    ''' </summary>
    Public Sub New()
        init()
        dictThread = New Dictionary(Of Integer, System.Threading.Thread)
    End Sub

    ''' <summary>
    ''' Computes and caches irradiance on a surface of tilt and azimuth given by betaGamma
    ''' ("beta|gamma") for climate step Tstepi. Errors in any statement are ignored and execution
    ''' continues with the next statement.
    ''' </summary>
    Public Sub CalcolaBetaGamma(Tstepi As Integer, betaGamma As String)
        'Gestione dell'errore
        On Error Resume Next

        ' The three caches are created on first use for each climate step.
        If climate(Tstepi).I_sol_All Is Nothing Then
            climate(Tstepi).I_sol_All = New Dictionary(Of String, Double)
        End If

        If climate(Tstepi).I_sol_dif_All Is Nothing Then
            climate(Tstepi).I_sol_dif_All = New Dictionary(Of String, Double)
        End If

        If climate(Tstepi).I_sol_dir_All Is Nothing Then
            climate(Tstepi).I_sol_dir_All = New Dictionary(Of String, Double)
        End If

        ' A key already in I_sol_All means all three values for that surface were stored, so
        ' nothing is recomputed.
        If climate(Tstepi).I_sol_All.ContainsKey(betaGamma) Then Exit Sub

        ' Both parts of the key are converted to Double by implicit conversion from the split
        ' text.
        Dim beta As Double = betaGamma.Split("|"c)(0)
        Dim gamma As Double = betaGamma.Split("|"c)(1)

        With climate(Tstepi)
            ' Monthly albedo list is read with month − 1, so month 1 uses element 0.
            Dim Albedo = clProgetto.function_Albedo(ClGlobal.prog.Albedo_Mensile(.month - 1))
            Dim _latitudine = latitudine	'Latitudine (espressa in gradi)
            Dim _Longitudine = Longitudine	'Longitudine (espressa in gradi)
            Dim _ZonaUso As Double = TimeZone	'Zona di uso (espress in fuso orario rispetto a Greenwich (+1 solo Italia?))

            Dim _year As Integer = .year
            Dim _month As Integer = .month
            Dim _monthday As Integer = .monthday
            Dim _hour As Double = .hour
            Dim _I_sol As Double = .I_sol
            Dim _I_sol_Dif As Double = .I_sol_Dif
            Dim _I_sol_Dir As Double = .I_sol_Dir
            Dim _Albedo As Double = Albedo

            ' Azimuth is passed with its sign reversed.
            Dim _gamma As Double = -gamma
            Dim _beta As Double = beta
            Dim I_sol_beta_gamma_dif As Double
            Dim I_sol_beta_gamma_dir As Double

            ' Returns total irradiance and fills the diffuse and direct parts through the last two
            ' arguments.
            Dim I_sol_beta_gamma As Double = clEN_ISO_DIS_52016_Climate.irradiazioneBetaGamma2(_latitudine, _Longitudine, _ZonaUso,
     _year, _month, _monthday, _hour,
     _I_sol, _I_sol_Dif, _I_sol_Dir,
     _Albedo, _gamma, _beta,
     0, 0, 0,
     I_sol_beta_gamma_dif, I_sol_beta_gamma_dir)
            ' All three caches get the same key, keeping them in step for the check above.
            .I_sol_All.Add(betaGamma, I_sol_beta_gamma)
            .I_sol_dif_All.Add(betaGamma, I_sol_beta_gamma_dif)
            .I_sol_dir_All.Add(betaGamma, I_sol_beta_gamma_dir)
        End With

    End Sub

    Private Sub notificaProgress()
    End Sub


End Class
End Namespace
