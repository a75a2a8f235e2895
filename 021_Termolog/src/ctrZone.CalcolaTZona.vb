' Works out the interior temperature of a heating zone for this control and draws it with the
' hourly set-points. With chkH52016 set, each month that has heating days goes through a chain of
' reduction factors for two or three time profiles (day, night, weekend), and the monthly air
' temperatures are averaged. CalcolaTZona_52016 does this for any zone pair it is given, and
' CalcolaTZone_52016 does it for the selected tree node, with an optional tab-separated dump.
' Otherwise CalcolaTPesata_INV takes a day-weighted mean of the 24 hourly set-points. The result
' is stored in lblTPesata.Tag, and the heating chart reads it back from there.
Imports System.IO
Imports System.Text
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Strutture_SpazioAccessorio_11500
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Impianto.Riscaldamento
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Computi
Imports TERMOLOG.Computi._export_DocFA
Imports TERMOLOG.Strumenti

Partial Public Class ctrZone
  Inherits System.Windows.Forms.UserControl


  ''' <summary>
  ''' Returns the diagnosis zone for the selected tree node, keyed by the node's Name, but only when
  ''' the node's Tag starts with "Z". No selection, a missing Tag or any other node gives Nothing.
  ''' </summary>
  Private Function getZonaDiagnosi() As clZona
    On Error Resume Next

    If trvZone.SelectedNode Is Nothing Then Return (Nothing)
    If trvZone.SelectedNode.Tag Is Nothing Then Return (Nothing)
    If trvZone.SelectedNode.Tag.StartsWith("Z") = False Then Return (Nothing)    'zona

    Dim idZona As String = trvZone.SelectedNode.Name
    Dim z As clZona = pDiagnosi.Zone.Item(idZona)

    Return (z)
  End Function


  ''' <summary>
  ''' Returns the average monthly air temperature of zone z under intermittent heating, using the
  ''' heat results in zr.outINV. It returns 0 when either argument is Nothing or when no month has
  ''' heating days. It needs no UI: the profile values come from z.CalcolaT52016, and the
  ''' dual-profile switch comes from z.ModificaTemp2.
  ''' </summary>
  Public Shared Function CalcolaTZona_52016(z As Archivi.DIAGNOSI.clZona, zr As Archivi.Edificio.clZonaRiscaldata_11300) As Double

    On Error Resume Next
    If z Is Nothing Then Return 0
    If zr Is Nothing Then Return 0

    ' The dual profile adds a third (weekend) profile to the day and night ones, so maxCount and
    ' the inner loop run to 3 instead of 2.
    Dim dualprofile As Boolean = z.ModificaTemp2
    Dim temp(2) As Double
    Dim tempNC(2) As Double

    Dim periodCount(2) As Integer
    Dim hoursCount(2) As Integer
    Dim maxCount As Short = IIf(dualprofile, 3, 2)
    For i As Short = 1 To maxCount
      ' Each call gets slot i-1 of the four arrays, which the month loop reads as that profile's
      ' thermostat temperature, NC temperature, period count and hours.
      z.CalcolaT52016(temp(i - 1), tempNC(i - 1), periodCount(i - 1), hoursCount(i - 1), i)
    Next

    Dim ris_TettuariMedio_winter(11) As Double
    Dim ris_T_thermostat(11) As Double
    Dim ris_T_thermostatNC(11) As Double
    Dim ris_period_len(11) As Double
    Dim ris_period_hour(11) As Double
    Dim ris_SP(11) As Double
    Dim ris_SP_red(11) As Double
    Dim ris_fHrednl(11) As Double
    Dim ris_DTeta_setH_red(11) As Double
    Dim ris_DTeta_start_float(11) As Double
    Dim ris_dTeta_decl_rate_winter_y_ztc(11) As Double
    Dim ris_fHred_ztc(11) As Double
    Dim ris_aH_red(11) As Double
    Dim ris_aH_red_y(11) As Double
    Dim ris_aH_red_y_ztc(11) As Double
    Dim ris_aH_red_day(11) As Double
    Dim ris_aH_red_night(11) As Double
    Dim ris_aH_red_weekend(11) As Double
    Dim ris_T_air_calc_hour(11) As Double


    'Temperature distinte per giorno della settimana SE J5 = 2
    '(IMPIANTI CONTINUI CON ATTENUAZIONE NOTTURNA e
    'CORRETTORI A SPENTO (operazione non ripetuta se C3 diverso da N))
    Dim Tav As Double = 0
    ' Counts only the months that enter the average, so months without heating do not pull the
    ' mean toward zero.
    Dim nMonths = 0


    For mese = 0 To 11
      ' A month with zero heating days is skipped: its entries stay 0 and it is not counted.
      If zr.outINV.ggMeseRiscaldamento(mese) = 0 Then
      Else
        'Temperatura interna zona
        ris_TettuariMedio_winter(mese) = prog.Comune_Temperatura_MediaMensile_CALCOLO(mese)

        'Time value in kh
        ris_period_hour(mese) = zr.outINV.ggMeseRiscaldamento(mese) * 24 / 1000


        'Commutazione tra giorni feriali , notturni e festivi
        For giorno As Short = 1 To IIf(dualprofile, 3, 2)
          'Temperature corrector
          ris_T_thermostat(mese) = temp(giorno - 1)
          ' These slots keep only the current profile's values, so after the loop they hold the
          ' last profile run (night, or weekend when there is a dual profile), and the final air
          ' temperature uses that.
          ris_T_thermostatNC(mese) = tempNC(giorno - 1)

          'Ore per giorno
          ris_period_len(mese) = hoursCount(giorno - 1)

          ' Every month slot receives the same value, so ris_SP(mese) is the current profile's
          ' period count whatever the month.
          For i = 0 To 11
            ris_SP(i) = periodCount(giorno - 1)
          Next

          '           Finestra 1
          '13        SP,red(13) =IF(Z5=N;E13*H13/168;“n.a.”)
          If (periodCount(giorno - 1) > 0) Then
            ' This is the reduced share of the 168-hour week. For example, 12 hours and 7 periods
            ' give 84/168 = 0.5.
            ris_SP_red(mese) = ris_period_len(mese) * ris_SP(mese) / 168

            '           Finestra 2
            '18        fH,red,y,ztc(18)=IF(G18-F18<=0;100%;IF(G21-F18<=0;0;(G21-F18)/(G18-F18)))
            If (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese) <= 0) Then
              ' With no positive gap between the thermostat and the monthly mean temperature the
              ' factor is 1. Otherwise it is (TNC - Te)/(T - Te), floored at 0; for example, T 20,
              ' TNC 16 and Te 6 give 10/14 ≈ 0.714.
              ris_fHrednl(mese) = 1
            Else
              ris_fHrednl(mese) = IIf(ris_T_thermostatNC(mese) - ris_TettuariMedio_winter(mese) <= 0, 0, (ris_T_thermostatNC(mese) - ris_TettuariMedio_winter(mese)) / (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)))
            End If

            'Temperature difference before turning down the temperature
            '           Finestra 3
            '20        Dteta, setH, red, y, ztc(20)=IF(G18-F18<=0;“n.a.”;IF(H13/3,6/((C18+D18)*(G18-F18)*I13)<0;0;IF(H13/3,6/((C18+D18)*(G18-F18)*I13)>1;1;H13/3,6/((C18+D18)*(G18-F18)*I13))))
            If (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese) <= 0) Then
              ' Without a positive temperature gap, the ratio below would divide by zero or turn
              ' negative, so the factor is set to 1 here.
              ris_DTeta_setH_red(mese) = 1   '?  "n.a"
            Else
              'valore iniziale 
              ris_DTeta_setH_red(mese) = zr.outINV.risultatiH.Qgn(mese) / 3.6 / ((zr.outINV.Htr_risc(mese) + zr.outINV.Hv_EFF_risc(mese)) * (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)) * ris_period_hour(mese))
              If (ris_DTeta_setH_red(mese) < 0) Then
                ris_DTeta_setH_red(mese) = 0
              Else
                If (ris_DTeta_setH_red(mese) > 1) Then
                  ris_DTeta_setH_red(mese) = 1
                Else
                  ris_DTeta_setH_red(mese) = zr.outINV.risultatiH.Qgn(mese) / 3.6 / ((zr.outINV.Htr_risc(mese) + zr.outINV.Hv_EFF_risc(mese)) * (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)) * ris_period_hour(mese))
                End If
              End If
            End If

            '           Finestra 4
            '37        Dteta,start,float,ztc,m(37) = G20*(G18F18)+F18
            ris_DTeta_start_float(mese) = ris_DTeta_setH_red(mese) * (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)) + ris_TettuariMedio_winter(mese)

            '           Finestra 5
            '30        dteta,H,reading,y,ztc(30)=-LN((G21-G20)/(1-G20))
            ris_dTeta_decl_rate_winter_y_ztc(mese) = -(Math.Log((ris_fHrednl(mese) - ris_DTeta_setH_red(mese)) / (1 - ris_DTeta_setH_red(mese))))

            '           Finestra 6
            '31        fH, red, y, ztc(31) =IF(G21-G20<=0;100%;IF(G20=1;0;G30/(H$13/C30)))
            If (ris_fHrednl(mese) - ris_DTeta_setH_red(mese) <= 0) Then
              ' Here fHred_ztc is 1 when fHrednl does not exceed the set-point factor, 0 when that
              ' factor is exactly 1, and otherwise the decline rate divided by SP/tau. These two
              ' guards avoid the decline rate exactly where its logarithm has a non-positive
              ' argument or a zero denominator.
              ris_fHred_ztc(mese) = 1
            Else
              If ris_DTeta_setH_red(mese) = 1 Then
                ris_fHred_ztc(mese) = 0
              Else
                ris_fHred_ztc(mese) = ris_dTeta_decl_rate_winter_y_ztc(mese) / (ris_SP(mese) / zr.outINV.tau_Risc(mese))
              End If
            End If

            '           Finestra 7
            '32         aH,red,y,ztc(32) = IF(G31>=100%;G20+(1-G20)/(H$13/C31)*(1-EXP(-H$13/C31));(1-G21)/(H$13/C31)+G31*G20+(1-G31)*G21)
            If (ris_fHred_ztc(mese) >= 1) Then
              ' When fHred_ztc reaches 1, the result is D + (1 - D)/(SP/tau) × (1 - e^(-SP/tau)).
              ris_aH_red_y(mese) = ris_DTeta_setH_red(mese) + (1 - ris_DTeta_setH_red(mese)) / (ris_SP(mese) / zr.outINV.tau_Risc(mese)) * (1 - Math.Exp(-(ris_SP(mese) / zr.outINV.tau_Risc(mese))))
            Else
              ' Otherwise, D and fHrednl are mixed with weight fHred_ztc, and (1 -
              ' fHrednl)/(SP/tau) is added.
              ris_aH_red_y(mese) = (1 - ris_fHrednl(mese)) / (ris_SP(mese) / zr.outINV.tau_Risc(mese)) + ris_fHred_ztc(mese) * ris_DTeta_setH_red(mese) + (1 - ris_fHred_ztc(mese)) * ris_fHrednl(mese)
            End If

            '           Finestra 8
            '33        aH,red,y,ztc,m(33) = 1-G13+G13*G32
            ris_aH_red_y_ztc(mese) = 1 - ris_SP_red(mese) + ris_SP_red(mese) * ris_aH_red_y(mese)

          Else
            '(intermittenza molto spinta ad esempio 8h/168h (5kh/wk))
            ris_aH_red_y_ztc(mese) = 1
          End If

          ' The profile result is filed by profile index. It is 1 - SP_red + SP_red × aH_red_y
          ' (for example, 0.5 and 0.8 give 0.9), or 1 when the period count is 0.
          Select Case giorno
            Case 1
              ris_aH_red_day(mese) = ris_aH_red_y_ztc(mese)
            Case 2
              ris_aH_red_night(mese) = ris_aH_red_y_ztc(mese)
            Case 3
              ris_aH_red_weekend(mese) = ris_aH_red_y_ztc(mese)
          End Select


        Next


        ' Without a weekend profile, that slot is forced to 1, so it takes nothing off the
        ' combined factor below.
        If Not dualprofile Then ris_aH_red_weekend(mese) = 1

        'Distribution factor
        ris_aH_red(mese) = 1 - (1 - ris_aH_red_day(mese)) - (1 - ris_aH_red_night(mese)) - (1 - ris_aH_red_weekend(mese))
        ' Each profile lowers the combined factor by its shortfall from 1: day 0.9, night 0.95 and
        ' weekend 1 give 1 - 0.1 - 0.05 - 0 = 0.85. The air temperature is then Te + factor × (T -
        ' Te), so 0.85 with T 20 and Te 6 gives 17.9.
        ris_T_air_calc_hour(mese) = ris_aH_red(mese) * (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)) + ris_TettuariMedio_winter(mese)


        Tav += ris_T_air_calc_hour(mese)
        nMonths += 1
      End If
    Next

    ' This is a plain mean over the counted months; if none were counted, Tav stays 0.
    If nMonths <> 0 Then Tav /= nMonths

    Return Tav

  End Function


  ''' <summary>
  ''' Runs the same steps as CalcolaTZona_52016 for the zone selected in trvZone. The dual profile
  ''' comes from chkDoppioProfilo and the profile values from CalcolaTZone_52016_Temp. The result
  ''' goes to lblTPesata's text and Tag rather than being returned, and when FORMULADUMP is set,
  ''' every step is also written to a tab-separated table.
  ''' </summary>
  Private Sub CalcolaTZone_52016()
    On Error Resume Next

    Dim z As clZona = getZonaDiagnosi()
    ' With no zone selected, it returns before lblTPesata is touched, leaving the design
    ' temperature that CalcolaTPesata wrote.
    If z Is Nothing Then Exit Sub

    'Timetable dual profile ced
    Dim dualprofile As Boolean = chkDoppioProfilo.Checked
    Dim zr As Archivi.Edificio.clZonaRiscaldata_11300
    If ZoneRiscaldate_INV IsNot Nothing AndAlso ZoneRiscaldate_INV.Count > 0 Then
      ' The heated zone with the same Id supplies outINV, and an empty or missing
      ' ZoneRiscaldate_INV ends the calculation.
      zr = ZoneRiscaldate_INV.Find(z.Id)
    Else
      Exit Sub
    End If
    'Timetable users with calculated tempatures
    CheckTemperature()

    Dim ris_TettuariMedio_winter(11) As Double
    Dim ris_T_thermostat(11) As Double
    Dim ris_T_thermostatNC(11) As Double
    Dim ris_period_len(11) As Double
    Dim ris_period_hour(11) As Double
    Dim ris_SP(11) As Double
    Dim ris_SP_red(11) As Double
    Dim ris_fHrednl(11) As Double
    Dim ris_DTeta_setH_red(11) As Double
    Dim ris_DTeta_start_float(11) As Double
    Dim ris_dTeta_decl_rate_winter_y_ztc(11) As Double
    Dim ris_fHred_ztc(11) As Double
    Dim ris_aH_red(11) As Double
    Dim ris_aH_red_y(11) As Double
    Dim ris_aH_red_y_ztc(11) As Double
    Dim ris_aH_red_day(11) As Double
    Dim ris_aH_red_night(11) As Double
    Dim ris_aH_red_weekend(11) As Double


    ' Ris_TrowOk is the monthly air temperature that enters the average, like ris_T_air_calc_hour
    ' in the shared function.
    Dim Ris_TrowOk(11) As Double
    Dim Tav As Double, nTav As Double
    Dim resT As Double, resTNC As Double
    Dim resSP As Integer, resReadingIndex As Integer
    Dim str As New StringBuilder
    ' FORMULADUMP gates every append below and the file write at the end.
    Dim FORMULADUMP As String = Programma.isLogical
    If FORMULADUMP Then


      'Debug
      str.Append("mese")
      ' The header holds 21 tab-separated titles, and each data row below also has 21 cells.
      str.Append(vbTab)
      str.Append("T esterna")
      str.Append(vbTab)
      str.Append("Durata")
      str.Append(vbTab)
      str.Append("Periodo")
      str.Append(vbTab)
      str.Append("SP")
      str.Append(vbTab)
      str.Append("SP,red")
      str.Append(vbTab)
      str.Append("Rep")
      str.Append(vbTab)
      str.Append("Hours")
      str.Append(vbTab)
      str.Append("fH,red,y,ztc")
      str.Append(vbTab)
      str.Append("dTetaset,H,low,y,ztc")
      str.Append(vbTab)
      str.Append("dTetafloat,ztc,m")
      str.Append(vbTab)
      str.Append("Qgn")
      str.Append(vbTab)
      str.Append("Htr")
      str.Append(vbTab)
      str.Append("Hve")
      str.Append(vbTab)
      str.Append("Tau")
      str.Append(vbTab)
      str.Append("Teta,int,float,ztc,m")
      str.Append(vbTab)
      str.Append("fH,red,low,y,ztc,m")
      str.Append(vbTab)
      str.Append("dTetaH,red,mn,y,ztc,m")
      str.Append(vbTab)
      str.Append("aH,red,y,ztc,m")
      str.Append(vbTab)
      str.Append("aH,red,ztc,m")
      str.Append(vbTab)
      str.Append("teta,int,calc,h,ztc,m")
      str.Append(vbTab)
      str.AppendLine()
    End If


    For mese = 0 To 11
      If zr.outINV.ggMeseRiscaldamento(mese) = 0 Then
      Else
        'Temperatura interna zona
        ris_TettuariMedio_winter(mese) = prog.Comune_Temperatura_MediaMensile_CALCOLO(mese)

        'Time value in kh
        ris_period_hour(mese) = zr.outINV.ggMeseRiscaldamento(mese) * 24 / 1000

        For giorno As Integer = 1 To IIf(dualprofile, 3, 2)
          'Temperature corrector
          CalcolaTZone_52016_Temp(resT, resTNC, resSP, resReadingIndex, CType(giorno, clZona.E_52016_QUANDO))
          ris_T_thermostat(mese) = resT
          ris_T_thermostatNC(mese) = resTNC

          'Commutazione tra giorni feriali , notturni e festivi
          'Selezione e assegnazione giorno
          'Applicazione temperature diffrenziate
          'Assegnazione temperature diverse per ogni mese e giorno
          'Ore per giorno
          ris_period_len(mese) = resReadingIndex

          For i = 0 To 11
            ris_SP(i) = resSP
          Next

          '           Finestra 1
          '13        SP,red(13) =IF(Z5=N;E13*H13/168;“n.a.”)
          If (resSP > 0) Then
            ' From here on, each step matches CalcolaTZona_52016, but it is fed from resT, resTNC,
            ' resSP and resReadingIndex.
            ris_SP_red(mese) = ris_period_len(mese) * ris_SP(mese) / 168

            '           Finestra 2
            '18        fH,red,y,ztc(18)=IF(G18-F18<=0;100%;IF(G21-F18<=0;0;(G21-F18)/(G18-F18)))
            If (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese) <= 0) Then
              ris_fHrednl(mese) = 1
            Else
              ris_fHrednl(mese) = IIf(ris_T_thermostatNC(mese) - ris_TettuariMedio_winter(mese) <= 0, 0, (ris_T_thermostatNC(mese) - ris_TettuariMedio_winter(mese)) / (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)))
            End If

            'Temperature difference before turning down the temperature
            '           Finestra 3
            '20        Dteta, setH, red, y, ztc(20)=IF(G18-F18<=0;“n.a.”;IF(H13/3,6/((C18+D18)*(G18-F18)*I13)<0;0;IF(H13/3,6/((C18+D18)*(G18-F18)*I13)>1;1;H13/3,6/((C18+D18)*(G18-F18)*I13))))
            If (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese) <= 0) Then
              ris_DTeta_setH_red(mese) = 1   '?  "n.a"
            Else

              'valore iniziale 
              ris_DTeta_setH_red(mese) = zr.outINV.risultatiH.Qgn(mese) / 3.6 / ((zr.outINV.Htr_risc(mese) + zr.outINV.Hv_EFF_risc(mese)) * (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)) * ris_period_hour(mese))

              If (ris_DTeta_setH_red(mese) < 0) Then
                ris_DTeta_setH_red(mese) = 0
              Else
                If (ris_DTeta_setH_red(mese) > 1) Then
                  ris_DTeta_setH_red(mese) = 1
                Else
                  ris_DTeta_setH_red(mese) = zr.outINV.risultatiH.Qgn(mese) / 3.6 / ((zr.outINV.Htr_risc(mese) + zr.outINV.Hv_EFF_risc(mese)) * (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)) * ris_period_hour(mese))
                End If
              End If
            End If

            '           Finestra 4
            '37        Dteta,start,float,ztc,m(37) = G20*(G18F18)+F18
            ris_DTeta_start_float(mese) = ris_DTeta_setH_red(mese) * (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)) + ris_TettuariMedio_winter(mese)

            '           Finestra 5
            '30        dteta,H,reading,y,ztc(30)=-LN((G21-G20)/(1-G20))
            ris_dTeta_decl_rate_winter_y_ztc(mese) = -(Math.Log((ris_fHrednl(mese) - ris_DTeta_setH_red(mese)) / (1 - ris_DTeta_setH_red(mese))))

            '           Finestra 6
            '31        fH, red, y, ztc(31) =IF(G21-G20<=0;100%;IF(G20=1;0;G30/(H$13/C30)))
            If (ris_fHrednl(mese) - ris_DTeta_setH_red(mese) <= 0) Then
              ris_fHred_ztc(mese) = 1
            Else
              If ris_DTeta_setH_red(mese) = 1 Then
                ris_fHred_ztc(mese) = 0
              Else
                ris_fHred_ztc(mese) = ris_dTeta_decl_rate_winter_y_ztc(mese) / (ris_SP(mese) / zr.outINV.tau_Risc(mese))
              End If
            End If

            '           Finestra 7
            '32         aH,red,y,ztc(32) = IF(G31>=100%;G20+(1-G20)/(H$13/C31)*(1-EXP(-H$13/C31));(1-G21)/(H$13/C31)+G31*G20+(1-G31)*G21)
            If (ris_fHred_ztc(mese) >= 1) Then
              ris_aH_red_y(mese) = ris_DTeta_setH_red(mese) + (1 - ris_DTeta_setH_red(mese)) / (ris_SP(mese) / zr.outINV.tau_Risc(mese)) * (1 - Math.Exp(-(ris_SP(mese) / zr.outINV.tau_Risc(mese))))
            Else
              ris_aH_red_y(mese) = (1 - ris_fHrednl(mese)) / (ris_SP(mese) / zr.outINV.tau_Risc(mese)) + ris_fHred_ztc(mese) * ris_DTeta_setH_red(mese) + (1 - ris_fHred_ztc(mese)) * ris_fHrednl(mese)
            End If

            '           Finestra 8
            '33        aH,red,y,ztc,m(33) = 1-G13+G13*G32
            ris_aH_red_y_ztc(mese) = 1 - ris_SP_red(mese) + ris_SP_red(mese) * ris_aH_red_y(mese)

          Else
            '(intermittenza molto spinta ad esempio 8h/168h (5kh/wk))
            ris_aH_red_y_ztc(mese) = 1
          End If

          Select Case giorno
            Case 1
              ris_aH_red_day(mese) = ris_aH_red_y_ztc(mese)
            Case 2
              ris_aH_red_night(mese) = ris_aH_red_y_ztc(mese)
            Case 3
              ris_aH_red_weekend(mese) = ris_aH_red_y_ztc(mese)
          End Select


          ' Writes one row per month and profile with its inputs and intermediate factors; the
          ' last two cells stay blank for the month summary.
          If FORMULADUMP Then
            str.Append(mese)
            str.Append(vbTab)
            str.Append(ris_TettuariMedio_winter(mese))
            str.Append(vbTab)
            str.Append(ris_period_hour(mese))
            str.Append(vbTab)
            str.Append(Choose(giorno, "day", "night", "weekend"))
            str.Append(vbTab)
            str.Append(ris_T_thermostat(mese))
            str.Append(vbTab)
            str.Append(ris_T_thermostatNC(mese))
            str.Append(vbTab)

            str.Append(ris_period_len(mese))
            str.Append(vbTab)

            str.Append(resSP)
            str.Append(vbTab)
            str.Append(ris_SP_red(mese))
            str.Append(vbTab)

            str.Append(ris_fHrednl(mese))
            str.Append(vbTab)
            str.Append(ris_DTeta_setH_red(mese))
            str.Append(vbTab)

            ' Qgn is written already divided by 3.6, which is the value that enters the set-point
            ' factor.
            str.Append(zr.outINV.risultatiH.Qgn(mese) / 3.6)
            str.Append(vbTab)
            str.Append(zr.outINV.Htr_risc(mese))
            str.Append(vbTab)
            str.Append(zr.outINV.Hv_EFF_risc(mese))
            str.Append(vbTab)
            str.Append(zr.outINV.tau_Risc(mese))
            str.Append(vbTab)
            str.Append(ris_DTeta_start_float(mese))
            str.Append(vbTab)

            str.Append(ris_fHred_ztc(mese))
            str.Append(vbTab)

            str.Append(ris_aH_red_y(mese))
            str.Append(vbTab)

            str.Append(ris_aH_red_y_ztc(mese))
            str.Append(vbTab)

            str.Append(" ")
            str.Append(vbTab)

            str.Append(" ")
            str.Append(vbTab)
            str.AppendLine()

          End If

        Next

        If Not dualprofile Then ris_aH_red_weekend(mese) = 1

        'Distribution factor
        ris_aH_red(mese) = 1 - (1 - ris_aH_red_day(mese)) - (1 - ris_aH_red_night(mese)) - (1 - ris_aH_red_weekend(mese))
        Ris_TrowOk(mese) = ris_aH_red(mese) * (ris_T_thermostat(mese) - ris_TettuariMedio_winter(mese)) + ris_TettuariMedio_winter(mese)

        ' The month summary row has 19 blank cells, which put aH_red and the air temperature under
        ' the last two header titles.
        If FORMULADUMP Then

          str.Append(" ")
          str.Append(vbTab)

          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)

          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)

          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)

          str.Append(" ")
          str.Append(vbTab)

          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)

          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)
          str.Append(" ")
          str.Append(vbTab)

          str.Append(ris_aH_red(mese))
          str.Append(vbTab)
          str.Append(Ris_TrowOk(mese))
          str.Append(vbTab)

          str.AppendLine()

        End If

        ' Months without heating days never reach this line, so nTav counts only heating months.
        Tav += Ris_TrowOk(mese) : nTav += 1

      End If


    Next

    If nTav <> 0 Then Tav /= nTav
    ' The text is rounded to two decimals, while the Tag keeps the unrounded average that
    ' VisualizzaGraficoRisc reads.
    lblTPesata.Text = String.Format("T zona (in regime di attenuazione) {0} °C", Tav.ToString("N2"))
    lblTPesata.Tag = Tav

    If FORMULADUMP Then
      ' The table is written to attenuazione52016.csv in FolderTemp, replacing any earlier file.
      Dim full As String = Path.Combine(FolderTemp, "attenuazione52016.csv")
      If File.Exists(full) Then File.Delete(full)
      File.WriteAllText(full, str.ToString)
    End If

  End Sub


#Region "RISCALDAMENTO INVERNALE"


  ''' <summary>
  ''' Computes a day-weighted mean of the hourly set-points. Each gridTempInt column counts for the
  ''' days of profile 1 and each gridTempInt2 column for the days of profile 2. The sum is divided
  ''' by 168 = 7 × 24, which gives a mean when each grid has 24 columns.
  ''' </summary>
  Private Sub CalcolaTPesata_INV()
    On Error Resume Next

    ' Hides both warnings and resets the bottom borders of hours 1 to 24, which
    ' VisualizzaGraficoRisc reads as series colours.
    txtWarn52016.Visible = False
    txtWarn520162.Visible = False

    gridTempInt.BeginUpdate()
    gridTempInt2.BeginUpdate()
    For i = 1 To 24
      gridTempInt(1, i).Borders.ResetBottom()
      gridTempInt2(1, i).Borders.ResetBottom()
    Next
    gridTempInt.EndUpdate()
    gridTempInt2.EndUpdate()

    gridTempInt.Refresh()
    gridTempInt2.Refresh()

    Dim hours_profile1 As Integer
    Dim hours_profile2 As Integer
    If chkDoppioProfilo.Checked Then
      hours_profile2 = CInt(cmbDoppioProfilo.Text)
      ' cmbDoppioProfilo gives the days of the second profile, and the first profile takes the
      ' rest of the week; for example, 2 leaves 5.
      hours_profile1 = 7 - hours_profile2
    Else
      hours_profile1 = 7
      hours_profile2 = 0
    End If

    ' Equal temperatures share one key with their days summed, so the total matches weighting each
    ' cell. For example, 24 cells at 20 °C for 5 days plus 24 at 16 °C for 2 days give 3168/168 ≈
    ' 18.86.
    Dim temperature_hours As New Dictionary(Of Double, Integer)
    Dim temperature As Double

    For c = 1 To gridTempInt.ColCount
      temperature = CDbl(gridTempInt(1, c).CellValue)
      If temperature_hours.ContainsKey(temperature) Then
        temperature_hours(temperature) = temperature_hours(temperature) + hours_profile1
      Else
        temperature_hours.Add(temperature, hours_profile1)
      End If
    Next

    If hours_profile2 > 0 Then
      For c = 1 To gridTempInt2.ColCount
        temperature = CDbl(gridTempInt2(1, c).CellValue)
        If temperature_hours.ContainsKey(temperature) Then
          temperature_hours(temperature) = temperature_hours(temperature) + hours_profile2
        Else
          temperature_hours.Add(temperature, hours_profile2)
        End If
      Next
    End If

    Dim Tpesata As Double
    For Each kvp As KeyValuePair(Of Double, Integer) In temperature_hours
      Tpesata += kvp.Value * kvp.Key
    Next
    Tpesata /= 168

    ' Index 0 shows the design temperature instead; the weighted mean is then computed but neither
    ' shown nor stored.
    If cmbCambiaT.SelectedIndex = 0 Then
      lblTPesata.Text = String.Format("T: {0} °C", TProgettoINV.ToString("N1"))
      lblTPesata.Tag = TProgettoINV
    Else
      lblTPesata.Text = My.Resources.Temperatura_media_pesata & Tpesata.ToString("N1") & " °C"
      lblTPesata.Tag = Tpesata
    End If

  End Sub
#End Region

  ''' <summary>
  ''' Writes the design temperatures to both labels first, so a calculation that exits early leaves
  ''' them in place. It then runs the summer calculation, followed by the winter one chosen by
  ''' chkH52016.
  ''' </summary>
  Sub CalcolaTPesata()
    On Error Resume Next

    lblTPesata.Text = String.Format("T: {0} °C", TProgettoINV.ToString("N1"))
    lblTPesata.Tag = TProgettoINV
    lblTPesataEstiva.Text = String.Format("T: {0} °C", TProgettoEST.ToString("N1"))
    lblTPesataEstiva.Tag = TProgettoEST
    CalcolaTPesata_EST()

    If chkH52016.Checked Then
      CalcolaTZone_52016()
    Else
      CalcolaTPesata_INV()
    End If

  End Sub

  ''' <summary>
  ''' Computes 9 per unit of the given area plus 2.67 per unit of the rest of the zone's SUtile. For
  ''' example, SUtile 100 and area 30 give 270 + 186.9 = 456.9. An area above SUtile, or a GUID not
  ''' found, gives 0.
  ''' </summary>
  Public Function CalcolaQint(guidzona As String, area As Double) As Double
    ' Returns the occupancy gain for the specified zone
    On Error Resume Next
    Dim OccGain As Double

    Dim NumZone As Integer = pProgettoCorrente.IstanzaProprieta.gb_numZone
    ' gb_Zone is scanned from 1 to gb_numZone, and the first matching GUIDZona ends the loop.
    For i = 1 To NumZone
      If pProgettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDZona = guidzona Then
        If (pProgettoCorrente.IstanzaProprieta.gb_Zone(i).SUtile - area) < 0 Then
          OccGain = 0
        Else
          OccGain = 9 * area + 2.67 * (pProgettoCorrente.IstanzaProprieta.gb_Zone(i).SUtile - area)
        End If
        Exit For
      End If
    Next
    Return (OccGain)
  End Function

#Region "Temperatura interna"


  ''' <summary>
  ''' Writes v with one decimal into row 1 of every column of the selected ranges; each range's Left
  ''' and Right are its first and last column.
  ''' </summary>
  Private Sub CopiaValoreNellaSelezione(v As Double, griglia As GridControl)
    On Error Resume Next
    If griglia.Selections.Count > 0 Then

      Dim ranges As GridRangeInfoList = Nothing
      griglia.Model.Selections.GetSelectedRanges(ranges, False)
      For Each r As GridRangeInfo In ranges
        Dim top As Integer = r.Left
        Dim bot As Integer = r.Right
        For rw = top To bot
          griglia(1, rw).CellValue = v.ToString("N1")
        Next
      Next

    End If

  End Sub


#End Region


  ''' <summary>
  ''' Returns a two-digit hex colour channel: 10 gives "A", padded to "0A", while 255 stays "FF".
  ''' </summary>
  Private Function Hex2(v As Byte) As String
    On Error Resume Next
    Dim s As String = Hex(v)
    If s.Length = 1 Then s = "0" & s
    Return s
  End Function

  ''' <summary>
  ''' Builds two 24-hour series for the heating chart. With chkTint set, the grid values are used,
  ''' with non-numeric cells plotted as 0; without it, every hour takes GetTZona(False). The first
  ''' series also records each cell's bottom-border colour as RRGGBB, and the second reads
  ''' gridTempInt2 only when chkTint and chkDoppioProfilo are both set.
  ''' </summary>
  Private Sub VisualizzaGraficoRisc(Optional animazione As Boolean = True)
    On Error Resume Next

    ChartJS_Risc.SvuotaGrafico()


    Dim aTempInt As New List(Of Double)
    Dim aTempInt2 As New List(Of Double)

    Dim aTempInt_color As New List(Of String)
    Dim aTempInt2_color As New List(Of String)

    Dim Text As String

    Dim TEstSelect As Double = GetTZona(False)
    For c As Short = 1 To 24
      If chkTint.Checked Then
        If IsNumeric(gridTempInt(1, c).Text) Then
          aTempInt.Add(CDbl(gridTempInt(1, c).CellValue))
        Else
          aTempInt.Add(0)
        End If

        Text = Hex2(gridTempInt(1, c).Borders.Bottom.Color.R)
        Text = Text & Hex2(gridTempInt(1, c).Borders.Bottom.Color.G)
        Text = Text & Hex2(gridTempInt(1, c).Borders.Bottom.Color.B)
        aTempInt_color.Add(Text)

      Else
        aTempInt.Add(TEstSelect)
      End If

      If chkTint.Checked And chkDoppioProfilo.Checked Then
        If IsNumeric(gridTempInt2(1, c).Text) Then
          aTempInt2.Add(CDbl(gridTempInt2(1, c).CellValue))
        Else
          aTempInt2.Add(0)
        End If
        aTempInt2_color.Add("CCCCCC")
      Else
        aTempInt2.Add(TEstSelect)
      End If
    Next

    ' lblTPesata.Tag must already hold the number that CalcolaTPesata or CalcolaTZone_52016
    ' stored.
    Dim TPesataInv As Double = CDbl(lblTPesata.Tag)
    If chkH52016.Checked Then
      ' The 52016 view plots the coloured thermostat series. The other view plots the zone series
      ' with the stored mean and T_Est, passing the second series only when there is a dual
      ' profile.
      ChartJS_Risc.SetGrafico_TTermostato(aTempInt, aTempInt2, aTempInt_color, aTempInt2_color)
    Else
      ChartJS_Risc.SetGrafico_TZona(aTempInt, IIf(chkDoppioProfilo.Checked, aTempInt2, Nothing), TPesataInv, T_Est, animazione)
    End If
    ChartJS_Risc.CaricaGrafico(Not animazione, "", 0F)

    aTempInt.Clear()
    aTempInt = Nothing

    aTempInt2.Clear()
    aTempInt2 = Nothing
  End Sub

  ''' <summary>
  ''' Builds the same 24-hour series for the cooling chart from the _Raff grids and GetTZona(True),
  ''' without colours, against the mean in lblTPesataEstiva.Tag.
  ''' </summary>
  Private Sub VisualizzaGraficoRaff(Optional animazione As Boolean = True)
    On Error Resume Next

    ChartJS_Raff.SvuotaGrafico()

    Dim aTempInt As New List(Of Double)
    Dim aTempInt2 As New List(Of Double)
    Dim TEstSelect As Double = GetTZona(True)
    For c As Short = 1 To 24
      If chkTint_Raff.Checked Then
        If IsNumeric(gridTempInt_Raff(1, c).Text) Then
          aTempInt.Add(CDbl(gridTempInt_Raff(1, c).CellValue))
        Else
          aTempInt.Add(0)
        End If
      Else
        aTempInt.Add(TEstSelect)
      End If

      If chkTint_Raff.Checked And chkDoppioProfilo_Raff.Checked Then
        If IsNumeric(gridTempInt2_Raff(1, c).Text) Then
          aTempInt2.Add(CDbl(gridTempInt2_Raff(1, c).CellValue))
        Else
          aTempInt2.Add(0)
        End If
      Else
        aTempInt2.Add(TEstSelect)
      End If
    Next

    Dim TPesataEst As Double = CDbl(lblTPesataEstiva.Tag)
    ChartJS_Raff.SetGrafico_TZona(aTempInt, IIf(chkDoppioProfilo_Raff.Checked, aTempInt2, Nothing), TPesataEst, T_Est, animazione)
    ChartJS_Raff.CaricaGrafico(Not animazione, "", 0F)

    aTempInt.Clear()
    aTempInt = Nothing

    aTempInt2.Clear()
    aTempInt2 = Nothing
  End Sub

  Private Sub chkDatiClimatici_CheckedChanged(sender As Object, e As EventArgs) Handles chkDatiClimatici.CheckedChanged
    On Error Resume Next
    ' While the box is checked, gridLetture is shown and columns 2 to 13 of its last row become
    ' white text boxes; unchecked, those cells are static and grey.
    Dim celltype As String = IIf(chkDatiClimatici.Checked, GridCellTypeName.TextBox, GridCellTypeName.Static)
    Dim cellcolor As Color = IIf(chkDatiClimatici.Checked, Color.White, Color.WhiteSmoke)
    gridLetture.Visible = chkDatiClimatici.Checked

    For i = 2 To 13
      gridLetture(gridLetture.RowCount, i).CellType = celltype
      gridLetture(gridLetture.RowCount, i).BackColor = cellcolor
    Next

    If chkDatiClimatici.Checked Then
      gridLetture.Focus()
      ' Puts the cursor on the first editable reading cell.
      gridLetture.CurrentCell.MoveTo(gridLetture.RowCount, 2, GridSetCurrentCellOptions.None)
    End If

    Mostra_AggiornaComune()
    VisualizzaGraficoLetture(True)
  End Sub

  Private Sub pctInfoTMedie_Click(sender As Object, e As EventArgs) Handles pctInfoTMedie.Click
    MsgBox(My.Resources.Le_temperature_esterne_medie_m, vbInformation, My.Resources.Informazione)
  End Sub

  ''' <summary>
  ''' Handles key presses in both gridLetture and gridTempiCentrale. A typed '.' or ',' that differs
  ''' from Programma.Sep_Dec is swallowed and the separator is appended instead, so with "," as the
  ''' separator, typing "." adds ",".
  ''' </summary>
  Private Sub gridLetture_CurrentCellKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridLetture.CurrentCellKeyPress,
                                                                                                                                      gridTempiCentrale.CurrentCellKeyPress
    If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
      If Asc(e.KeyChar.ToString) <> Asc(Trim(Programma.Sep_Dec)) Then
        e.Handled = True
        Dim t As GridTextBoxCellRenderer = sender.CurrentCell.Renderer
        t.ControlText = t.ControlText & Programma.Sep_Dec
        t.TextBox.SelectionStart = t.TextBox.TextLength
        t.TextBox.SelectionLength = 1
      End If
    End If
  End Sub

  Private Sub gridLetture_LostFocus(sender As Object, e As EventArgs) Handles gridLetture.LostFocus
    On Error Resume Next
    ' Commits an edit still open when the grid loses focus, so the typed value reaches the cell.
    If gridLetture.CurrentCell.IsEditing Then gridLetture.CurrentCell.EndEdit()
  End Sub
End Class
