' Works out, for the heating envelope calculation, the yearly domestic hot water energy of a
' heated zone, the monthly energy for humidification and dehumidification of every zone, the
' yearly envelope indicators for cooling, heating and hot water, and each zone's monthly indoor
' temperature. Results go into the output objects of the zones and of the envelope, and each step
' also builds a text log that it returns or writes to its own file with swrScriviTXT.
' INVOLUCRO_Umidificazione_Deumidificazione must fill the monthly outdoor humidity x_k and each
' zone's vapour production SOMMA_Gwv_a_Gwv_Oc before it calls INVOLUCRO_Um_Deum, which reads both.
' INVOLUCRO_QhW reads the project's zone list and ZoneRiscaldate_INV, so both must be up to date
' when it is called.
Imports System.Text

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

#Region "H-RISCALDAMENTO"
#End Region


#Region "W-ACS"
    ''' <summary>
    ''' Questa function determina i parametri necessari per il calcolo del Qhw
    ''' deve essere sempre chiamato dopo che i parametri sono stati aggiornati!
    ''' XML_TERMOLOG - 4.3.5.4 - 4.3.5.7
    ''' SEMISTAT_TERMOLOG 1993 - B.5
    ''' </summary>
    Public Function INVOLUCRO_QhW(ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300) As String
        ' With On Error Resume Next, a run-time error on any line skips that line and execution
        ' carries on, so the function still returns a log with whatever values it had set by then.
        On Error Resume Next 'PER ERRORI DI DIVISIONI x ZERO

        ' < 2022_DIAGNOSI >
        If StoCalcolando_DIAGNOSI Then
            ' In diagnosis mode with hot water switched off, the zone's Qhw is forced to zero and
            ' the function returns at once, skipping both regular branches.
            If StoCalcolando_DIAGNOSI_ACS_SPENTO Then
                ZR.outINV.Qhw_2013 = 0.0
                Return ("Qhw della zona riscaldata - DIAGNOSI - [MJ]: " & CStr(ZR.outINV.Qhw_2013))
            Else
                ' A negative stored kWh figure counts as a given diagnosis value: its absolute
                ' value times 3.6 gives MJ, so -1000 kWh becomes 3600 MJ. A zero or positive
                ' figure falls through to the regular calculation.
                If DIAGNOSI_Qhw AndAlso ZR.Qh_w_kWh_2012_e_DIAGNOSI < 0 Then
                    ZR.outINV.Qhw_2013 = Math.Abs(ZR.Qh_w_kWh_2012_e_DIAGNOSI * 3.6)
                    Return ("Qhw della zona riscaldata - DIAGNOSI - [MJ]: " & CStr(ZR.outINV.Qhw_2013))
                End If
            End If
        End If
        ' </ 2022_DIAGNOSI >

        Dim msg As New StringBuilder
        ' This temperature difference is the ΔT for both the residential and the non-residential
        ' formula. tetaO is read from a shared method of the zone class and takes the current
        ' project.
        Dim DIFF_tetaEr_tetaO As Double = ZR.tetaEr - TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.tetaO(progettoCorrente)

        msg.Append("tetaEr: ") : msg.AppendLine(CStr(ZR.tetaEr))
        msg.Append("tetaO: ") : msg.AppendLine(CStr(TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.tetaO(progettoCorrente)))
        msg.Append("differenza: ") : msg.AppendLine(CStr(DIFF_tetaEr_tetaO))
        msg.AppendLine(String.Empty)

        ' The condition reduces to Classificazione = E_1_1 alone: the first part can only be true
        ' when the class is E_1_1, which the second part already covers. So SubClassificazione has
        ' no effect on which branch runs.
        If Not ((ZR.Classificazione <> TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1) OrElse (ZR.SubClassificazione <> 0)) OrElse (ZR.Classificazione = TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1) Then 'se è residenziale ci sono delle specifiche prestazioni da calcolare
            Dim ACS_Recupero As Boolean
            Dim EFFSCAMBIATORE As Double
            Dim NrDocceRecup As Integer
            Dim NrDocceSenzaRecup As Integer
            Dim NrVasche As Integer
            Dim Cr As Double 'Cr(uu) coefficiente utile al recupero (attribuibile alla Unità immobiliare)
            ACS_Recupero = False
            ' Walks every project zone from 1 to gb_numZone, keeping only residential zones of the
            ' same property unit (GUIDUI_ZR equal to ZR.GUID_UI). ZR itself is counted when it
            ' meets the same test.
            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                With progettoCorrente.IstanzaProprieta.gb_Zone(i)
                    If .GUIDUI_ZR = ZR.GUID_UI AndAlso .E_Residenziale(progettoCorrente) Then
                        ' Adds to whatever the field already holds, and this method never resets
                        ' it. The field must be zero on entry for the sum to cover just this unit.
                        ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR += .SUtile 'SUtile come somma totale di tutte le Zone Riscaldate di questa UI
                        ' A zone counts as having hot water unless ACSassente is set. When the
                        ' project flag EdificioNonDotatoDiImpianto_ACS_2013 is set, every matched
                        ' zone counts.
                        If Not .ACSassente OrElse progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
                            ZR.outINV.Qhw_2013_SUtile_UI_ZRconACS += .SUtile 'SUtile come somma totale di tutte le Zone Riscaldate Con ACS di questa UI
                            ' Each zone adds its own showers; a zone not loaded in this run adds none.
                            Dim zona = ZoneRiscaldate_INV.Find(CInt(.id))
                            ' Shower and bath counts are summed only from zones that have shower
                            ' heat recovery. ACS_Recupero becomes True if any one of them has it.
                            If zona IsNot Nothing AndAlso zona.RecuperoCaloreDocce Then
                                ACS_Recupero = True
                                NrDocceRecup += zona.NrDocceRcupero
                                NrDocceSenzaRecup += zona.NrDocceSenzaRcupero
                                NrVasche += zona.NrVasche
                                ' The exchanger efficiency comes from the first recovering zone
                                ' with a non-zero value. Values from later zones are ignored.
                                If EFFSCAMBIATORE = 0.0 Then EFFSCAMBIATORE = zona.EffScambiatore
                            End If
                        End If
                    End If
                End With
            Next i

            msg.Append("Sommatoria SUtile di tutte le ZR residenziali di questa Unità Immobiliare: ") : msg.AppendLine(CStr(ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR))
            msg.Append("Sommatoria SUtile delle ZR residenziali con ACS di questa Unità Immobiliare: ") : msg.AppendLine(CStr(ZR.outINV.Qhw_2013_SUtile_UI_ZRconACS))
            msg.Append("SUtile della ZR: ") : msg.AppendLine(CStr(ZR.SupUtile))

            'CONTROLLO/DETERMINAZIONE DEL Cr(uu) coefficiente utile al recupero (attribuibile alla Unità immobiliare)
            Cr = TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.Calcola_CoefficienteDiRecupero(ACS_Recupero, EFFSCAMBIATORE, NrDocceRecup, NrDocceSenzaRecup, NrVasche) : msg.Append("Coefficiente di recupero del calore di UI: ") : msg.AppendLine(CStr(Cr))

            '**************EQ. 69 Qhw e Nw FABBISOGNO ANNUO DI ENERGIA di CONSUMO ACS
            'Coefficienti a e b in funzione della superficie utile dell'Unità immobiliare
            If ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR <= 35.0 Then
                ' Coefficients a and b of Vw = a·S + b depend on the total unit area S of all
                ' residential zones, with or without hot water. The pieces meet at the
                ' breakpoints: S = 35 gives 50 or 50.015, S = 50 gives 90.02 in both pieces, and S
                ' = 200 gives 250.07 against 250 above it.
                ZR.outINV.Qhw_2013_a.Add(0.0)
                ZR.outINV.Qhw_2013_b = 50.0

            ElseIf ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR > 35.0 And ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR <= 50.0 Then
                ZR.outINV.Qhw_2013_a.Add(2.667)
                ZR.outINV.Qhw_2013_b = -43.33

            ElseIf ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR > 50.0 And ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR <= 200.0 Then
                ZR.outINV.Qhw_2013_a.Add(1.067)
                ZR.outINV.Qhw_2013_b = 36.67

            Else
                ZR.outINV.Qhw_2013_a.Add(0.0)
                ZR.outINV.Qhw_2013_b = 250.0

            End If

            ' Item(0) reads the first entry of the list. The list must be empty on entry for that
            ' entry to be the coefficient just added.
            msg.Append("a: ") : msg.AppendLine(CStr(ZR.outINV.Qhw_2013_a.Item(0)))
            msg.Append("b: ") : msg.AppendLine(CStr(ZR.outINV.Qhw_2013_b))
            ' For S = 100, Vw = 1.067·100 + 36.67 = 143.37. The unit's Qhw that follows is
            ' 1.162·Vw·ΔT·365/1000·(1−Cr)·3.6, where the final 3.6 turns kWh into MJ. With ΔT = 25
            ' and Cr = 0 this gives 1520.19 kWh, which is 5472.68 MJ.
            ZR.outINV.Qhw_2013_Vw.Add(ZR.outINV.Qhw_2013_a.Item(0) * ZR.outINV.Qhw_2013_SUtile_UI_tutteLeZR + ZR.outINV.Qhw_2013_b)
            msg.Append("Vw: ") : msg.AppendLine(CStr(ZR.outINV.Qhw_2013_Vw.Item(0)))

            'XML_TERMOLOG - 4.3.5.5 EQ.67, 69,83
            '«rw (kg/mc) massa volumica dell’acqua a 42 °C
            '«Cw (J/(kg*K)) calore specifico dell’acqua a 42 °C
            ZR.outINV.Qhw_2013_Qhw_UI = (1.162 * ZR.outINV.Qhw_2013_Vw.Item(0) * (DIFF_tetaEr_tetaO) * 365) / 1000 * (1 - Cr) * 3.6

            msg.Append("Qhw Unità Immobiliare [MJ]: ") : msg.AppendLine(CStr(ZR.outINV.Qhw_2013_Qhw_UI))

            '<2017_MODIFICA>
            If ZR.outINV.Qhw_2013_SUtile_UI_ZRconACS > 0.0 Then
                ' The unit total is shared out by area among the zones that have hot water. A zone
                ' of 40 in a unit with 100 such units of area gets 5472.68·40/100 = 2189.07 MJ.
                ZR.outINV.Qhw_2013 = ZR.outINV.Qhw_2013_Qhw_UI * ZR.SupUtile / ZR.outINV.Qhw_2013_SUtile_UI_ZRconACS
            Else
                ' When no zone of the unit has hot water, the zone's Qhw is zero and the division
                ' is not attempted.
                ZR.outINV.Qhw_2013 = 0.0 'ERRORE!!!!!!!
            End If
            msg.Append("Qhw della zona riscaldata [MJ]: ") : msg.AppendLine(CStr(ZR.outINV.Qhw_2013))

            ' The recovery coefficient is stored on the zone's output, next to Qhw.
            ZR.outINV.Cr = Cr
        Else 'VOCE NON RESIDENZIALE (a tale Unita immobiliare è associato uno specifico TIPO di attività da determinare)
            'NON RESIDENZIALE
            Dim VwTOT As Double = 0.0
            ' The memo holds activity types and counts as alternating "type;number" entries
            ' separated by semicolons.
            Dim Attivita() As String = Split(ZR.MEMO_TipoAttivitaACS_2013, ";")
            ' The x += 1 in the body plus Next moves x forward by 2 per pass, so each pass reads
            ' one pair. With "3;10;7;5" the passes read (3,10) and then (7,5). An empty memo
            ' splits into one element, so the loop does not run, VwTOT stays 0 and Qhw ends up 0.
            For x As Integer = 1 To Attivita.Length - 1
                Dim TipoAtt As TERMOLOG.Archivi.mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013 = CInt(Attivita(x - 1))
                Dim NumeroU As Double = Val(Attivita(x))
                ' For the type "altro", the given number is replaced by the zone's useful area.
                If TipoAtt = TERMOLOG.Archivi.mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013.altro Then NumeroU = ZR.SupUtile

                ' The coefficient a for each activity type is looked up from the activity enum.
                ' Each pair adds Nu, a and Nu·a to the output lists.
                Dim a As Double = TERMOLOG.Archivi.mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aA(TipoAtt)
                ZR.outINV.Qhw_2013_Nu.Add(NumeroU)
                ZR.outINV.Qhw_2013_a.Add(a)
                ZR.outINV.Qhw_2013_Vw.Add(NumeroU * a)
                msg.Append("Tipo di attività: ") : msg.AppendLine(TERMOLOG.Archivi.mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aString(TipoAtt))
                msg.Append("Nu: ") : msg.AppendLine(CStr(NumeroU))
                msg.Append("a: ") : msg.AppendLine(CStr(a))
                msg.Append("Vw: ") : msg.AppendLine(CStr(NumeroU * a))
                VwTOT += NumeroU * a
                x += 1
                msg.AppendLine(String.Empty)
            Next

            msg.Append("Vw come sommatoria attività: ") : msg.AppendLine(CStr(VwTOT))

            ' This is the same formula as the residential unit total, but it uses the summed Vw of
            ' the activities and the zone's own CoefficienteDiRecupero. The result is not shared
            ' out by area.
            ZR.outINV.Qhw_2013 = (1.162 * VwTOT * DIFF_tetaEr_tetaO * 365) / 1000 * (1 - ZR.CoefficienteDiRecupero) * 3.6 'ENERGIA TERMICA NECESSARIA ALL'ACQUA CALDA SANITARIA (MJ)

            msg.Append("Qhw della zona riscaldata [MJ]: ") : msg.AppendLine(CStr(ZR.outINV.Qhw_2013))

        End If

        ' The return value is only the calculation log. The results themselves stay on ZR.outINV.
        Return msg.ToString
    End Function

#End Region


#Region "RISULTATI"

#Region "Umidificazione_Deumidificazione"
    '****** CALCOLI PRELIMINARI DELLA UMIDIFICAZIONE E DEUMIDIFICAZIONE
    ''' <summary>
    ''' SEMISTAT_TERMOLOG 1993 - 4.6.2  4.6.3  4.6.4  4.6.5
    ''' XML_TERMOLOG - 4.3.4.9 &amp; 4.3.4.9.1
    ''' </summary>
    Private Sub INVOLUCRO_Umidificazione_Deumidificazione()
        On Error Resume Next 'PER ERRORI DI DIVISIONI x ZERO
        ' Shows the step name in the progress status before any calculation starts.
        AggiornaStato(My.Resources.Calcolo_valori_relativi_a_umid)

        Dim msg As New StringBuilder
        ' x_k is filled for all twelve months, whatever the season, because INVOLUCRO_Um_Deum
        ' indexes it by month for heated and cooled months alike.
        For mese As Integer = 0 To 11 'STAGIONALE

            '*****CALCOLO x_k UMIDITA’ ASSOLUTA DELL’ARIA IN [g/Kg]
            '*****nota la pressione atmosferica 101325 [Pa]
            msg.Append("Mese: ") : msg.AppendLine(MonthName(mese + 1))
            msg.Append("Pa comune [Pa]: ") : msg.AppendLine(CStr(progettoCorrente.Comune_Pe_CALCOLO(mese)))
            ' Absolute humidity in g/kg from the outdoor vapour pressure, at standard atmospheric
            ' pressure. A pressure of 1000 Pa gives 622·1000/100325 = 6.20 g/kg.
            outINV_UmDeum.x_k(mese) = 622 * progettoCorrente.Comune_Pe_CALCOLO(mese) / (101325 - progettoCorrente.Comune_Pe_CALCOLO(mese)) 'STAGIONALE - 30.09.2015 EQ. 4.17  - x_i
            msg.Append("x_k [g/Kg]: ") : msg.AppendLine(CStr(outINV_UmDeum.x_k(mese)))

            msg.AppendLine(String.Empty)
        Next mese

        ' hwv is only logged here. It must already hold its value, because the monthly energies
        ' multiply by it.
        msg.Append("hwv [J/g]: ") : msg.AppendLine(CStr(outINV_UmDeum.hwv))
        msg.AppendLine(String.Empty)

        'CALCOLO TERMINE G
        'Gwv = Portata massica del vapor acqueo immessa attraverso gli occupanti [g/h](XML - condizioni invernali) 'SEMISTAT 1993 - 4.6.3  G  (Eq. 12)
        Dim SommaIndiceAffollamentoMQ As Double = 0

        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            msg.Append("Zona riscaldata: ") : msg.AppendLine(ZR.Descrizione)
            msg.Append("Superficie Utile: ") : msg.AppendLine(CStr(ZR.SupUtile))
            ' In detailed mode, vapour from the occupants is built from the rooms' crowding index
            ' and area. Otherwise a single approximate total comes from
            ' function_UmDeum_SOMMA_Gwv_a_Gwv_Oc.
            If ZR.boolUmDeum_Dettagliata Then 'Locali distinti per destinazione d’uso
                ' Reset for each zone so that rooms of earlier zones do not carry into this zone's
                ' sum.
                SommaIndiceAffollamentoMQ = 0.0#

                For Each L As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali
                    ' Each room adds crowding index times useful area. For example, rooms of
                    ' 0.04·50 and 0.02·30 give 2.6.
                    SommaIndiceAffollamentoMQ += L.outINV_VENT_2013.indiceAffollamento * L.SUtile
                Next

                ZR.outINV_UMDEUM.Gwv_a = ZR.function_UmDeum_Gwv_a
                ' Occupant vapour is the per-person rate times the fG factor times that room sum.
                ' Gwv_a is taken from its zone function and added to it.
                ZR.outINV_UMDEUM.Gwv_Oc = (ZR.function_UmDeum_GWv_per * ZR.function_fG_per * SommaIndiceAffollamentoMQ)

                ZR.outINV_UMDEUM.SOMMA_Gwv_a_Gwv_Oc = ZR.outINV_UMDEUM.Gwv_Oc + ZR.outINV_UMDEUM.Gwv_a

                msg.Append("sommatoria locali [indiceAffollamento * Sutile]: ") : msg.AppendLine(CStr(SommaIndiceAffollamentoMQ))
                msg.Append("fG_per: ") : msg.AppendLine(CStr(ZR.function_fG_per))
                msg.Append("Gwv_a [g/h]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.Gwv_a))
                msg.Append("Gwv_Oc [g/h]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.Gwv_Oc))

            Else 'Valore approssimato del parametro (Coeff. Utente)
                ' In approximate mode, Gwv_a and Gwv_Oc are not updated. Only the total is set.
                ZR.outINV_UMDEUM.SOMMA_Gwv_a_Gwv_Oc = function_UmDeum_SOMMA_Gwv_a_Gwv_Oc(ZR)

            End If	'ZR.boolUmDeum_Dettagliata
            msg.Append("SOMMA_Gwv_a_Gwv_Oc [g/h]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.SOMMA_Gwv_a_Gwv_Oc))
            msg.AppendLine(String.Empty)
        Next ZR
        ' INVOLUCRO_Um_Deum has to run after both loops above, because it reads the x_k values and
        ' each zone's SOMMA_Gwv_a_Gwv_Oc. Its log is appended to this one.
        msg.AppendLine(String.Empty)


        '*** funzione che completa i calcoli dell'Umidificazione_Deumidificazione ***
        msg.AppendLine(INVOLUCRO_Um_Deum())

        ' The whole log, including the part returned by INVOLUCRO_Um_Deum, goes into the
        ' "Umidificazione_Deumidificazione" output.
        swrScriviTXT("Umidificazione_Deumidificazione", msg.ToString)
        msg.Clear() : msg = Nothing

    End Sub

    ''' <summary>
    ''' SEMISTAT_TERMOLOG 1993 - 4.6.8 Parametri climatici della zona  1-B e 4-E
    ''' XML_TERMOLOG - 4.3.4.11.2  CALCOLO DEL TERMINE QH_hum_nd
    ''' AR.EQ. 4.34 
    ''' </summary>
    Private Function INVOLUCRO_Um_Deum() As String
        On Error Resume Next 'PER ERRORI DI DIVISIONI x ZERO

        ' Two builders let the heating and cooling blocks be computed zone by zone in the same
        ' pass while the output still lists all heating before all cooling.
        Dim msg As New StringBuilder
        Dim msgRAFFRESCAMENTO As New StringBuilder

        msg.AppendLine("RISCALDAMENTO")
        msgRAFFRESCAMENTO.AppendLine("RAFFRESCAMENTO")

        'XML_TERMOLOG - 4.3.5.8 Calcolo dell’energia necessaria per il controllo dell’umidità: 4.3.5.8.1 RISCALDAMENTO
        '*****CALCOLO (x_int) UMIDITA’ ASSOLUTA DELL’ARIA DI VENTILAZIONE (PARTENDO DALLA pvs_int) INVERNALE ED ESTIVA IN [g/Kg]
        'Questo calcolo dovrà essere eseguito per ogni singola zona riscaldata
        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            msg.Append("Zona riscaldata: ") : msg.AppendLine(ZR.Descrizione)
            msg.Append("TempIntRiscaldamento: ") : msg.AppendLine(CStr(ZR.TempIntRiscaldamento))
            msg.Append("Umidita_Invernale: ") : msg.AppendLine(CStr(ZR.Umidita_Invernale))

            '*****Pressione di vapore saturo [Pa] XML_TERMOLOG - 4.3.4.9.2 Dell’Umidità assoluta (x)
            ZR.outINV_UMDEUM.pvs_int_H = 610.5 * Math.E ^ ((17.269 * ZR.TempIntRiscaldamento) / ((ZR.TempIntRiscaldamento) + 237.3))
            ' The saturation pressure from the exponential formula above, with T = 20 °C, is
            ' 610.5·e^1.3423 ≈ 2337 Pa. At 50 % humidity the vapour pressure is about 1168.6 Pa.
            ZR.outINV_UMDEUM.pv_int_H = ZR.outINV_UMDEUM.pvs_int_H * ZR.Umidita_Invernale / 100
            ' This is the same conversion as for x_k. The 1168.6 Pa from the example gives
            ' 622·1168.6/100156.4 ≈ 7.26 g/kg.
            ZR.outINV_UMDEUM.x_int_H = 622 * ZR.outINV_UMDEUM.pv_int_H / (101325 - ZR.outINV_UMDEUM.pv_int_H)
            msg.Append("pvs_int_H [Pa]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.pvs_int_H))
            msg.Append("pv_int_H [Pa]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.pv_int_H))
            msg.Append("x_int_H [g/Kg]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.x_int_H))
            msg.AppendLine(String.Empty)

            ' The flag passed to Qve_bve1 selects the heating flow (True) or the cooling flow
            ' (False) for this zone's GUID.
            ZR.outINV_UMDEUM.Qve_bve_1_H = Qve_bve1(ZR.GUID, True)
            msg.Append("qve [m3/s]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.Qve_bve_1_H))
            msg.AppendLine(String.Empty)


            'XML_TERMOLOG - 4.3.5.8.2 Raffrescamento (Umidità relativa espressa in Umidità assoluta)
            msgRAFFRESCAMENTO.Append("TempIntRaffrescamento: ") : msgRAFFRESCAMENTO.AppendLine(CStr(ZR.TempIntRaffrescamento))
            msgRAFFRESCAMENTO.Append("Umidita_Estiva: ") : msgRAFFRESCAMENTO.AppendLine(CStr(ZR.Umidita_Estiva))
            '*****Pressione di vapore saturo [Pa] XML_TERMOLOG - 4.3.4.9.2 Dell’Umidità assoluta (x)
            ZR.outINV_UMDEUM.pvs_int_C = 610.5 * Math.E ^ ((17.269 * ZR.TempIntRaffrescamento) / ((ZR.TempIntRaffrescamento) + 237.3))
            ' The cooling side repeats the heating chain with the summer temperature and humidity.
            ZR.outINV_UMDEUM.pv_int_C = ZR.outINV_UMDEUM.pvs_int_C * ZR.Umidita_Estiva / 100
            ZR.outINV_UMDEUM.x_int_C = 622 * ZR.outINV_UMDEUM.pv_int_C / (101325 - ZR.outINV_UMDEUM.pv_int_C)
            msgRAFFRESCAMENTO.Append("pvs_int_C [Pa]: ") : msgRAFFRESCAMENTO.AppendLine(CStr(ZR.outINV_UMDEUM.pvs_int_C))
            msgRAFFRESCAMENTO.Append("pv_int_C [Pa]: ") : msgRAFFRESCAMENTO.AppendLine(CStr(ZR.outINV_UMDEUM.pv_int_C))
            msgRAFFRESCAMENTO.Append("x_int_C [g/Kg]: ") : msgRAFFRESCAMENTO.AppendLine(CStr(ZR.outINV_UMDEUM.x_int_C))
            msgRAFFRESCAMENTO.AppendLine(String.Empty)

            ZR.outINV_UMDEUM.Qve_bve_1_C = Qve_bve1(ZR.GUID, False)
            msgRAFFRESCAMENTO.Append("qve [m3/s]: ") : msgRAFFRESCAMENTO.AppendLine(CStr(ZR.outINV_UMDEUM.Qve_bve_1_C))
            msgRAFFRESCAMENTO.AppendLine(String.Empty)


            ' Only heated or cooled months are written. The entries for other months keep whatever
            ' they held before.
            For mese As Integer = 0 To 11
                If progettoCorrente.MeseRiscaldato(mese) Then
                    msg.Append("Mese: ") : msg.AppendLine(MonthName(mese + 1))

                    'Ai sensi della nota XML_TERMOLOG - 4.3.4.9.2
                    ZR.outINV_UMDEUM.QH_Wv_ve(mese) = (outINV_UmDeum.Roa * outINV_UmDeum.hwv * ZR.outINV_UMDEUM.Qve_bve_1_H * ((ZR.outINV_UMDEUM.x_int_H) - outINV_UmDeum.x_k(mese)) * Durata_RISCALDAMENTO(mese)) / 3600

                    'QUOTA ENERGIA TERMICA NECESSARIA OCCORRENTE per L’UMIDIFICAZIONE [MJ]
                    ZR.outINV_UMDEUM.Qwv_int_H(mese) = outINV_UmDeum.hwv * ZR.outINV_UMDEUM.SOMMA_Gwv_a_Gwv_Oc * Durata_RISCALDAMENTO(mese) / 3600
                    ' The humidification need is the ventilation vapour term minus the internal
                    ' gain, floored at zero, because −min(0, g−v) = max(0, v−g). With QH_Wv_ve =
                    ' 120 and Qwv_int_H = 80 the need is 40. With Qwv_int_H = 150 it is 0.
                    ZR.outINV_UMDEUM.QH_hum_nd(mese) = -Math.Min(0, ZR.outINV_UMDEUM.Qwv_int_H(mese) - ZR.outINV_UMDEUM.QH_Wv_ve(mese))  'STAGIONALE - 30.09.2015 EQ. 4.34 Energia necessaria per l’umidificazione

                    msg.Append("QH_Wv_ve [MJ]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.QH_Wv_ve(mese)))
                    msg.Append("Qwv_int_H [MJ]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.Qwv_int_H(mese)))
                    msg.Append("QH_hum_nd [MJ]: ") : msg.AppendLine(CStr(ZR.outINV_UMDEUM.QH_hum_nd(mese)))
                    msg.AppendLine(String.Empty)
                End If

                If progettoCorrente.MeseRaffrescato(mese) Then

                    msgRAFFRESCAMENTO.Append("Mese: ") : msgRAFFRESCAMENTO.AppendLine(MonthName(mese + 1))

                    'STAGIONALE - 30.09.2015
                    ZR.outINV_UMDEUM.QC_Wv_ve(mese) = (outINV_UmDeum.Roa * outINV_UmDeum.hwv * ZR.outINV_UMDEUM.Qve_bve_1_C * ((ZR.outINV_UMDEUM.x_int_C) - outINV_UmDeum.x_k(mese)) * Durata_RAFFRESCAMENTO(mese)) / 3600

                    ZR.outINV_UMDEUM.Qwv_int_C(mese) = outINV_UmDeum.hwv * ZR.outINV_UMDEUM.SOMMA_Gwv_a_Gwv_Oc * Durata_RAFFRESCAMENTO(mese) / 3600
                    ' The dehumidification need is the internal gain minus the ventilation term,
                    ' floored at zero. Qwv_int_C = 100 and QC_Wv_ve = −30 give 130. QC_Wv_ve = 120
                    ' gives 0.
                    ZR.outINV_UMDEUM.QC_hum_nd(mese) = Math.Max(0, ZR.outINV_UMDEUM.Qwv_int_C(mese) - ZR.outINV_UMDEUM.QC_Wv_ve(mese)) 'STAGIONALE - 30.09.2015 EQ. 4.36 Energia necessaria per la deumidificazione
                    msgRAFFRESCAMENTO.Append("QC_Wv_ve [MJ]: ") : msgRAFFRESCAMENTO.AppendLine(CStr(ZR.outINV_UMDEUM.QC_Wv_ve(mese)))
                    msgRAFFRESCAMENTO.Append("Qwv_int_C [MJ]: ") : msgRAFFRESCAMENTO.AppendLine(CStr(ZR.outINV_UMDEUM.Qwv_int_C(mese)))
                    msgRAFFRESCAMENTO.Append("QC_hum_nd [MJ]: ") : msgRAFFRESCAMENTO.AppendLine(CStr(ZR.outINV_UMDEUM.QC_hum_nd(mese)))

                    msgRAFFRESCAMENTO.AppendLine(String.Empty)
                End If
            Next mese

            msg.AppendLine(String.Empty)
            msgRAFFRESCAMENTO.AppendLine(String.Empty)
        Next ZR
        msg.AppendLine(String.Empty)

        ' Heating section first, then cooling. The caller appends the result to its own log.
        Return msg.ToString & msgRAFFRESCAMENTO.ToString

    End Function
#End Region

#Region "Risultati"
    ''' <summary>
    ''' XML_TERMOLOG - 4.3.3.4  EQ. 50  - 4.3.3.5  EQ. 50 - 4.3.3.6
    ''' </summary>
    Private Sub INVOLUCRO_Risultati()
        On Error Resume Next 'PER ERRORI DI DIVISIONI x ZERO
        ' Runs cooling, then heating, then hot water. Each step reads only already computed
        ' seasonal or yearly totals and writes its own log file.
        AggiornaStato("Risultati H-W-C")

        'RISULTATI RAFFRESCAMENTO
        INVOLUCRO_Risultati_Raffrescamento()

        'RISULTATI RISCALDAMENTO
        INVOLUCRO_Risultati_Riscaldamento()

        'RISULTATI ACS
        INVOLUCRO_Risultati_ACS()

    End Sub


#Region "RAFFRESCAMENTO"
    ''' <summary>
    ''' RISULTATI RAFFRESCAMENTO
    ''' </summary>
    Private Sub INVOLUCRO_Risultati_Raffrescamento()
        On Error Resume Next 'PER ERRORI DI DIVISIONI x ZERO
        Dim msg As New StringBuilder

        ' The envelope index for cooling comes from the seasonal cooling need, the net area and
        ' the gross volume, with the project's class choosing the formula. The per-class variant
        ' uses only the need and the net area.
        outINV_C.Epe_invol = Calcola_Ep_invol_C(CosaCalcolo,
                                              progettoCorrente.Classificazione,
                                              outINV_C.risultatiC.QC_nd_sc_Stagionale,
                                              SuperficieNetta,
                                              VolumeLordo,
                                              True)
        outINV_C.Epe_invol_PerClassificazione = Calcola_Epe_invol_PerClassificazione(outINV_C.risultatiC.QC_nd_sc_Stagionale, SuperficieNetta)

        msg.Append("Epe invol: ") : msg.AppendLine(CStr(outINV_C.Epe_invol))
        msg.Append("Epe invol per classificazione: ") : msg.AppendLine(CStr(outINV_C.Epe_invol_PerClassificazione))

        swrScriviTXT("Risultati_Raffrescamento", msg.ToString)
        msg.Clear() : msg = Nothing

    End Sub
#End Region


#Region "RISCALDAMENTO"
    ''' <summary>
    ''' RISULTATI RISCALDAMENTO 4.2.1.2.6 kWh/Anno
    ''' </summary>
    Private Sub INVOLUCRO_Risultati_Riscaldamento()
        On Error Resume Next 'PER ERRORI DI DIVISIONI x ZERO
        Dim msg As New StringBuilder

        ' The same calculation as for cooling, driven by the seasonal heating need
        ' QH_nd_sc_Stagionale.
        outINV_H.Epi_invol = Calcola_Ep_invol_H(CosaCalcolo,
                                                  progettoCorrente.Classificazione,
                                                  outINV_H.risultatiH.QH_nd_sc_Stagionale,
                                                  SuperficieNetta,
                                                  VolumeLordo,
                                                  True)

        msg.Append("Epi invol: ") : msg.AppendLine(CStr(outINV_H.Epi_invol))

        swrScriviTXT("Risultati_Riscaldamento", msg.ToString)
        msg.Clear() : msg = Nothing
    End Sub
#End Region

#Region "ACS"
    ''' <summary>
    ''' RISULTATI ACS 4.2.1.2.6 kWh/Anno  
    ''' </summary>
    Private Sub INVOLUCRO_Risultati_ACS()
        On Error Resume Next 'PER ERRORI DI DIVISIONI x ZERO
        Dim msg As New StringBuilder
        ' The hot water index is driven by outINV_W.Qh_w_sc, so that value must be set before
        ' INVOLUCRO_Risultati runs.
        outINV_W.EpW_invol = Calcola_Ep_invol_W(CosaCalcolo,
                                                  progettoCorrente.Classificazione,
                                                  outINV_W.Qh_w_sc,
                                                  SuperficieNetta,
                                                  VolumeLordo,
                                                  True)
        msg.Append("EpW_invol: ") : msg.AppendLine(CStr(outINV_W.EpW_invol))

        swrScriviTXT("Risultati_ACS", msg.ToString)
        msg.Clear() : msg = Nothing

    End Sub
#End Region

#End Region


#Region "TEMPERATURA MEDIA MENSILE INTERNA"
    ''' <summary>
    ''' Calcolo della temperatura media mensile interna
    ''' </summary>
    Private Sub INVOLUCRO_Temperatura_MediaMensile_Interna()
        On Error Resume Next 'PER ERRORI DI DIVISIONI x ZERO
        AggiornaStato(My.Resources.Calcolo_temperatura_media_mens)
        Dim msg As New StringBuilder
        ' The logs for heated zones, unheated zones and adjacent buildings are joined, in that
        ' order, into one output.
        msg.AppendLine(INVOLUCRO_Temperatura_MediaMensile_Interna_ZR())
        msg.AppendLine(INVOLUCRO_Temperatura_MediaMensile_Interna_ZNON())
        msg.AppendLine(INVOLUCRO_Temperatura_MediaMensile_Interna_EdConf())

        swrScriviTXT("Temperatura_MediaMensile_Interna", msg.ToString)
        msg.Clear() : msg = Nothing
    End Sub

    ''' <summary>
    ''' Temperatura media mensile interna delle zone riscaldate
    ''' </summary>
    Private Function INVOLUCRO_Temperatura_MediaMensile_Interna_ZR() As String
        On Error Resume Next 'PER ERRORI DI DIVISIONI x ZERO
        Dim msg As New StringBuilder
        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            msg.Append("ZONA RISCALDATA: ") : msg.AppendLine(ZR.Descrizione)
            For mese As Short = 0 To 11
                msg.Append("Mese: ") : msg.AppendLine(MonthName(mese + 1))
                ' The month's indoor temperature follows whichever season has days in that month.
                ' Zero days in both seasons falls back to the municipality's monthly mean outdoor
                ' temperature.
                If ZR.outINV.ggMeseRiscaldamento(mese) > 0.0 And ZR.outINV.ggMeseRaffrescamento(mese) > 0.0 Then
                    msg.AppendLine("SI Giorni Riscaldamento - SI Giorni Raffrescamento")
                    ' When heating and cooling days are equal, the heating set point wins.
                    If ZR.outINV.ggMeseRiscaldamento(mese) >= ZR.outINV.ggMeseRaffrescamento(mese) Then
                        msg.AppendLine("GG Riscaldamento => GG Raffrescamento, setto = TempIntRiscaldamento")
                        ZR.outINV.Temperatura_MediaMensile_Interna(mese) = ZR.TempIntRiscaldamento
                    Else
                        msg.AppendLine("GG Riscaldamento < GG Raffrescamento, setto = TempIntRaffrescamento")
                        ZR.outINV.Temperatura_MediaMensile_Interna(mese) = ZR.TempIntRaffrescamento
                    End If
                ElseIf ZR.outINV.ggMeseRiscaldamento(mese) = 0.0 And ZR.outINV.ggMeseRaffrescamento(mese) > 0.0 Then
                    msg.AppendLine("NO Giorni Riscaldamento - SI Giorni Raffrescamento, setto = TempIntRaffrescamento")
                    ZR.outINV.Temperatura_MediaMensile_Interna(mese) = ZR.TempIntRaffrescamento
                ElseIf ZR.outINV.ggMeseRiscaldamento(mese) > 0.0 And ZR.outINV.ggMeseRaffrescamento(mese) = 0.0 Then
                    msg.AppendLine("SI Giorni Riscaldamento - NO Giorni Raffrescamento, setto = TempIntRiscaldamento")
                    ZR.outINV.Temperatura_MediaMensile_Interna(mese) = ZR.TempIntRiscaldamento
                ElseIf ZR.outINV.ggMeseRiscaldamento(mese) = 0.0 And ZR.outINV.ggMeseRaffrescamento(mese) = 0.0 Then
                    msg.AppendLine("NO Giorni Riscaldamento - NO Giorni Raffrescamento")
                    ZR.outINV.Temperatura_MediaMensile_Interna(mese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese)
                End If
                msg.Append("Temperatura_MediaMensile_Interna") : msg.AppendLine(CStr(ZR.outINV.Temperatura_MediaMensile_Interna(mese)))
                msg.AppendLine(String.Empty)
            Next mese
        Next ZR
        Return msg.ToString
    End Function
#End Region

#End Region

End Class
