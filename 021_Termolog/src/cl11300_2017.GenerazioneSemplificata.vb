' Runs a simplified monthly energy calculation for one fossil-fuel generator inside a central
' plant (CT), storing the results in the per-service output blocks (heating H, domestic hot water
' W, cooling C) held by gen_CALCOLO. When AbilitaTXT is set, a readable trace is also written to
' swrScrivi. The driver at the end makes three passes. The first pass works out the monthly
' average and reference power. A single annual step then computes F1 and the generator efficiency
' Eta_gn. The last pass works out monthly losses, input energy, auxiliary energy and electricity.
' The passes must keep this order, because the losses need Eta_gn, which only the annual step
' sets. Class fields shared across the routines include AbilitaTXT, progettoCorrente and
' gestioneProblematiche.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports RensaTra
Imports System.Threading
Imports LibraryEvidenzia

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Last monthly step for one service. It works out the generator's auxiliary electrical energy
    ''' from the simplified Waux and Wgn inputs, then hands the same output block to the routines
    ''' that split auxiliaries and derive Qgn_in and Qel. It casts gen_XML to
    ''' clGeneratore_Gas_CombustibileFossile, so it only gives results for that generator type. The
    ''' driver calls it after TerzaParte for the same month.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_CombustibileFossile_SingoloServizio_QuartaParte(ByVal CT As cl_CentraleTermica,
                                                                                                 ByVal gen_CALCOLO As clGeneratore_Calcolo_2013,
                                                                                                 ByVal gen_XML As clGeneratoreBase_XML,
                                                                                                 ByVal nMese As Integer,
                                                                                                 ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                                                                 ByRef swrScrivi As StreamWriter)
        ' With Resume Next, a runtime error skips only the failing statement and the routine keeps
        ' going, so a failed calculation leaves stale or zero values rather than stopping the run.
        On Error Resume Next

        Dim quale_out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        ' Picks the output block for the requested service. The "== X ==" header is written only
        ' when the plant serves more than that one service, so a single-service trace is not
        ' cluttered. A service value outside H, W and C leaves quale_out as Nothing.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                quale_out = gen_CALCOLO.outH
                If CT.Serve_SoloH = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                quale_out = gen_CALCOLO.outW
                If CT.Serve_SoloW = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                quale_out = gen_CALCOLO.outC
                If CT.Serve_SoloC = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
                End If
        End Select

        ' Months with no useful output are skipped entirely. nMese is 0-based (0 to 11), so
        ' MonthName receives nMese + 1.
        If quale_out.Qgn_out(nMese) > 0 Then
            If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))

            ' Qaux_gn = (Waux_Pn_Semp + Wgn_Po_Semp) × Fc_gn × Durata / 1000. For example, 100 +
            ' 50 with Fc_gn 0.4 and Durata 720 gives 150 × 0.4 × 720 / 1000 = 43.2.
            quale_out.Qaux_gn(nMese) = (DirectCast(gen_XML, clGeneratore_Gas_CombustibileFossile).Waux_Pn_Semp + DirectCast(gen_XML, clGeneratore_Gas_CombustibileFossile).Wgn_Po_Semp) * quale_out.Fc_gn(nMese) * quale_out.Durata(nMese) / 1000
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux gn:" & CStr(quale_out.Qaux_gn(nMese)))

            ' Fills Qaux_GS, Qaux_GU and Qaux on quale_out for this month. The three trace lines
            ' below read those fields, so they must follow this call.
            Call Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, quale_out, gen_XML)
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux GS: " & quale_out.Qaux_GS(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux GU: " & quale_out.Qaux_GU(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux: " & quale_out.Qaux(nMese))

            ' Both routines return trace text and store their numeric results on quale_out. Qel is
            ' read back from quale_out afterwards, which is why s_Qel is written before the Qel
            ' line.
            Dim s_Qgn_in As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, quale_out, gen_XML)
            Dim s_Qel As String = Epix5_genCALCOLO_Qel(nMese, quale_out, gen_XML)

            If AbilitaTXT Then
                swrScrivi.WriteLine(s_Qgn_in)
                swrScrivi.WriteLine(s_Qel)
            End If

            If AbilitaTXT Then swrScrivi.WriteLine("Qel: " & quale_out.Qel(nMese))

            If AbilitaTXT Then swrScrivi.WriteLine("")
        End If
    End Sub

    ''' <summary>
    ''' Monthly loss step for one service. It uses Eta_gn, which SecondaParte has already stored, to
    ''' derive generator losses, input energy and the monthly efficiency from Qgn_out.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(ByVal CT As cl_CentraleTermica,
                                                                                                 ByRef gen_CALCOLO As clGeneratore_Calcolo_2013,
                                                                                                 ByVal nMese As Integer,
                                                                                                 ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                                                                 ByRef swrScrivi As StreamWriter)
        On Error Resume Next

        Dim quale_out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                quale_out = gen_CALCOLO.outH
                If CT.Serve_SoloH = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                quale_out = gen_CALCOLO.outW
                If CT.Serve_SoloW = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                quale_out = gen_CALCOLO.outC
                If CT.Serve_SoloC = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
                End If
        End Select

        If quale_out.Qgn_out(nMese) > 0 Then
            If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))

            ' Ql_gn = Qgn_out × (1 − Eta_gn) / Eta_gn. For example, Qgn_out 900 and Eta_gn 0.9
            ' give 900 × 0.1 / 0.9 = 100.
            quale_out.Ql_gn(nMese) = quale_out.Qgn_out(nMese) * ((1 - quale_out.Eta_gn) / quale_out.Eta_gn)
            If AbilitaTXT Then swrScrivi.WriteLine("Ql gn:" & CStr(quale_out.Ql_gn(nMese)))

            quale_out.Qgn_in(nMese) = quale_out.Qgn_out(nMese) + quale_out.Ql_gn(nMese)
            If AbilitaTXT Then swrScrivi.WriteLine("Qgn in:" & CStr(quale_out.Qgn_in(nMese)))

            ' Because Qgn_in = Qgn_out / Eta_gn by construction, Etag_gn works out equal to
            ' Eta_gn. Continuing the example, 900 / 1000 = 0.9.
            quale_out.Etag_gn(nMese) = quale_out.Qgn_out(nMese) / quale_out.Qgn_in(nMese)
            If AbilitaTXT Then swrScrivi.WriteLine("Etag gn: " & CStr(quale_out.Etag_gn(nMese)))

            If AbilitaTXT Then swrScrivi.WriteLine("")
        End If
    End Sub

    ''' <summary>
    ''' Computes the ratio of the biomass boiler's intermediate power to its maximum nominal power
    ''' for one service, and traces both inputs and the result. Unlike the monthly steps, it has no
    ''' month index and no Qgn_out guard.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(ByVal CT As cl_CentraleTermica,
                                                                                                 ByRef gen_CALCOLO As clGeneratore_Calcolo_2013,
                                                                                                 ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                                                                 ByRef swrScrivi As StreamWriter)
        On Error Resume Next

        Dim quale_out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                quale_out = gen_CALCOLO.outH
                If CT.Serve_SoloH = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                quale_out = gen_CALCOLO.outW
                If CT.Serve_SoloW = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                quale_out = gen_CALCOLO.outC
                If CT.Serve_SoloC = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
                End If
        End Select

        ' Fcu_Pint = Pint_Biomassa_Caldaia / PnMax. For example, 12 / 24 = 0.5.
        quale_out.Fcu_Pint = quale_out.Pint_Biomassa_Caldaia / quale_out.PnMax
        If AbilitaTXT Then swrScrivi.WriteLine("Pint:" & quale_out.Pint_Biomassa_Caldaia)
        If AbilitaTXT Then swrScrivi.WriteLine("PnMax:" & quale_out.PnMax)
        If AbilitaTXT Then swrScrivi.WriteLine("Fcu Pint:" & quale_out.Fcu_Pint)

    End Sub

    ''' <summary>
    ''' First monthly step for one service. It derives the mean generator power for the month and
    ''' then the reference power Fi_gn. For W, a non-positive nominal power is reported as a serious
    ''' calculation error. nomeGeneratore and guidGeneratore are used only in that error's text and
    ''' navigation target.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(ByVal CT As cl_CentraleTermica,
                                                                                                 ByRef gen_CALCOLO As clGeneratore_Calcolo_2013,
                                                                                                 ByVal nMese As Integer,
                                                                                                 ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                                                                 ByRef swrScrivi As StreamWriter,
                                                                                                 ByVal nomeGeneratore As String,
                                                                                                 ByVal guidGeneratore As String)
        On Error Resume Next

        Dim quale_out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                quale_out = gen_CALCOLO.outH
                If CT.Serve_SoloH = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                quale_out = gen_CALCOLO.outW
                If CT.Serve_SoloW = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                quale_out = gen_CALCOLO.outC
                If CT.Serve_SoloC = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
                End If
        End Select

        If quale_out.Qgn_out(nMese) > 0 Then
            If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))

            ' Mean power is monthly output divided by the month's duration. For example, Qgn_out
            ' 7200 over Durata 720 gives 10.
            quale_out.Fi_gn_avg(nMese) = quale_out.Qgn_out(nMese) / quale_out.Durata(nMese)
            If AbilitaTXT Then swrScrivi.WriteLine("Fi gn avg: " & quale_out.Fi_gn_avg(nMese))

            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    ' For heating, the mean power is scaled up by the plant's climatic load
                    ' factor. For example, 10 / 0.5 = 20.
                    quale_out.Fi_gn(nMese) = quale_out.Fi_gn_avg(nMese) / CT.outH.FCclima_H
                    If AbilitaTXT Then swrScrivi.WriteLine("FCclima centrale: " & CT.outH.FCclima_H)
                Case clDati.E_SINGOLO_SERVIZIO.W
                    ' For W and C, Fi_gn takes the nominal minimum power instead of the monthly
                    ' mean, so it does not vary from month to month.
                    quale_out.Fi_gn(nMese) = quale_out.PnMin
                    ' The error is still raised when PnMin is zero or negative, and Fi_gn keeps
                    ' that value. The calculation carries on after the problem is recorded.
                    If quale_out.PnMin <= 0 Then
                        Dim err0 As New clErrore
                        err0.Categoria = clErrore.E_CATEGORIA.Controllo_DEBUG
                        err0.Descrizione = String.Format("{0} - {1} - Potenza utile nominale per ACS (Φgn,Pn,W) = 0", CT.Nome, nomeGeneratore)
                        err0.Grave = True
                        ' Navigation target in the form "Generatori|<plant GUID>|<generator
                        ' GUID>", so the user can be taken to the generator in question.
                        err0.GoToDove = "Generatori|" & CT.GUID & "|" & guidGeneratore
                        err0.ErroreDiCalcolo = True
                        gestioneProblematiche.Aggiungi(err0)
                        err0 = Nothing
                    End If

                Case clDati.E_SINGOLO_SERVIZIO.C
                    quale_out.Fi_gn(nMese) = quale_out.PnMin
            End Select
            If AbilitaTXT Then swrScrivi.WriteLine("Fi gn: " & quale_out.Fi_gn(nMese))

            If AbilitaTXT Then swrScrivi.WriteLine("")
        End If
    End Sub

    ''' <summary>
    ''' Annual step for one service, run once between the two monthly passes. It computes F1, the
    ''' ratio of the nominal minimum power to a reference load, and stores it on quale_out. It then
    ''' hands that same object to the fossil-fuel or biomass efficiency routine, which sets Eta_gn.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(ByVal CT As cl_CentraleTermica,
                                                                                                 ByRef gen_CALCOLO As clGeneratore_Calcolo_2013,
                                                                                                 ByVal gen_XML As clGeneratoreBase_XML,
                                                                                                 ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                                                                 ByRef swrScrivi As StreamWriter)
        On Error Resume Next

        Dim quale_out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                quale_out = gen_CALCOLO.outH
                If CT.Serve_SoloH = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                quale_out = gen_CALCOLO.outW
                If CT.Serve_SoloW = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
                End If
            Case clDati.E_SINGOLO_SERVIZIO.C
                quale_out = gen_CALCOLO.outC
                If CT.Serve_SoloC = False Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
                End If
        End Select

        'Calcolo F1

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                'Caso multizona H
                If progettoCorrente.HO_CalcoloProgetto_Invernale = False Then
                    quale_out.F1 = quale_out.PnMin / quale_out.Fi_gn_Stagionale
                    If AbilitaTXT Then swrScrivi.WriteLine("Fi_gn_Stagionale: " & quale_out.Fi_gn_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("PnMIN: " & quale_out.PnMin)
                Else
                    ''''''''''''''MULTIZONA'''''''''''''''
                    Dim coll_IDzr_associate As New List(Of Integer)
                    ' Collects the Ids of heated zones that use this plant for heating in the
                    ' current plant state. The design results are filtered by Id afterwards.
                    For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                        If zr.Get_Utilizza_Una_CT_H(CT, StatoIMPIANTO_H) Then
                            coll_IDzr_associate.Add(zr.Id)
                        End If
                    Next

                    'Se nuovo calcolo di progetto mensile fa il ricalcolo della struttura
                    Dim pro As New clSalvataggio_Progetto_H(QuantoCalcolo, Edificio, progettoCorrente, folderTemp, "")
                    ' Join blocks until ThreadProgetto ends whenever the flag says the design
                    ' calculation is not yet complete.
                    If progetto_Calcolato_Thread = False Then
                        ThreadProgetto.Join()
                    End If
                    pro.CaricaDaXML()

                    Dim sommatoria_Fihl_calcoloProgetto As Double = 0
                    ' Sums Fi_hl over every room of every matching zone. Rooms in zones not served
                    ' by this plant are ignored.
                    For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In pro.outPRO_H_ZoneRiscaldate
                        If coll_IDzr_associate.Contains(zr.Id) Then
                            For Each loc As Archivi.Edificio.clLocale_11300 In zr.collLocali
                                sommatoria_Fihl_calcoloProgetto += loc.outPRO_H.Fi_hl
                                If AbilitaTXT Then swrScrivi.WriteLine("ZR che ha a che fare con questa centrale: " & zr.Descrizione & " - Locale: " & loc.Descrizione & "FIhl (Calcolo di progetto invernale) [kW]: " & loc.outPRO_H.Fi_hl / 1000)
                            Next
                        End If
                    Next

                    pro = Nothing

                    ' The sum is divided by 1000 before use, matching the kW values in the trace.
                    ' For example, a room total of 30000 gives 30, and PnMin 45 gives F1 = 1.5. An
                    ' empty match leaves the divisor at zero.
                    quale_out.F1 = quale_out.PnMin / (sommatoria_Fihl_calcoloProgetto / 1000)
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                    If AbilitaTXT Then swrScrivi.WriteLine("PnMIN: " & quale_out.PnMin)
                    If AbilitaTXT Then swrScrivi.WriteLine("FIhl come sommatoria ZR (Calcolo di progetto invernale) [kW]: " & sommatoria_Fihl_calcoloProgetto / 1000)
                    coll_IDzr_associate = Nothing
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                quale_out.F1 = quale_out.PnMin / quale_out.Fi_gn_Stagionale
                If AbilitaTXT Then swrScrivi.WriteLine("Fi_gn_Stagionale: " & quale_out.Fi_gn_Stagionale)
                If AbilitaTXT Then swrScrivi.WriteLine("PnMIN: " & quale_out.PnMin)
            Case clDati.E_SINGOLO_SERVIZIO.C
                quale_out.F1 = quale_out.PnMin / quale_out.Fi_gn_Stagionale
                If AbilitaTXT Then swrScrivi.WriteLine("Fi_gn_Stagionale: " & quale_out.Fi_gn_Stagionale)
                If AbilitaTXT Then swrScrivi.WriteLine("PnMIN: " & quale_out.PnMin)
        End Select
        If AbilitaTXT Then swrScrivi.WriteLine("F1: " & CStr(quale_out.F1))

        ' Picks the efficiency formula by the generator's runtime type: the fossil-fuel routine
        ' for clGeneratore_Gas_CombustibileFossile, the biomass routine (which also receives the
        ' plant) for anything else.
        If TypeOf gen_XML Is clGeneratore_Gas_CombustibileFossile Then
            Call Epix5_Generazione_Semplificato_CombustibileFossile_Eta_gn(gen_XML, quale_out)
        Else
            Call Epix5_Generazione_Semplificato_Biomassa_Eta_gn(gen_XML, quale_out, CT)
        End If
        If AbilitaTXT Then swrScrivi.WriteLine("Eta gn: " & quale_out.Eta_gn)

        If AbilitaTXT Then swrScrivi.WriteLine("")
    End Sub

    ''' <summary>
    ''' Driver for a fossil-fuel generator's simplified calculation. Pass one calls PrimaParte for
    ''' each eligible month. SecondaParte then runs once per service to set F1 and Eta_gn. Pass two
    ''' calls TerzaParte and then QuartaParte for each eligible month. Moving SecondaParte after the
    ''' second loop would leave TerzaParte using an unset Eta_gn.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_CombustibileFossile(ByVal CT As cl_CentraleTermica,
                                                                   ByRef swrScrivi As StreamWriter,
                                                                   ByRef gen_CALCOLO As clGeneratore_Calcolo_2013,
                                                                   ByVal gen_XML As clGeneratoreBase_XML)
        On Error Resume Next

        'RIPORTO : WAUX PN; WGN PO

        If AbilitaTXT Then swrScrivi.WriteLine("Waux pn (valore input se necessario riproporzionato): " & CStr(DirectCast(gen_XML, clGeneratore_Gas_CombustibileFossile).Waux_Pn_Semp))
        If AbilitaTXT Then swrScrivi.WriteLine("Wgn po (valore input se necessario riproporzionato): " & CStr(DirectCast(gen_XML, clGeneratore_Gas_CombustibileFossile).Wgn_Po_Semp))

        '===========================CALCOLO ENERGIA==============================================
        For nMese As Integer = 0 To 11
            ' A month is skipped only for single-service plants. A heating-only plant skips months
            ' not flagged as heated, and a cooling-only plant skips months not flagged as cooled.
            ' For any other plant, every month is passed on, and the Qgn_out guard inside each
            ' step decides.
            Dim NonPensoNemmenoDiCalcolareNulla As Boolean = False
            If CT.Serve_SoloH Then
                NonPensoNemmenoDiCalcolareNulla = Not progettoCorrente.MeseRiscaldato(nMese)
            End If
            ' Checked after the heating flag, so if both single-service flags were set, the
            ' cooling test would decide.
            If CT.Serve_SoloC Then
                NonPensoNemmenoDiCalcolareNulla = Not progettoCorrente.MeseRaffrescato(nMese)
            End If

            If NonPensoNemmenoDiCalcolareNulla = False Then
                ' Only plant services H, W and HW trigger a call here; any other Servizio value
                ' leads to no calculation in this pass.
                Select Case CT.Servizio
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)

                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)

                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        ' For an HW plant without instantaneous hot-water priority, a generator
                        ' that itself serves HW is calculated once through the H block. Otherwise,
                        ' each service the generator is flagged for gets its own call.
                        If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False AndAlso gen_XML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                            Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)
                        Else
                            If gen_XML.Serve_H = True Then
                                Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)
                            End If
                            If gen_XML.Serve_W = True Then
                                Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)
                            End If
                        End If
                End Select
            End If
        Next

        'Ad inizio anno calcolo F1
        Select Case CT.Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False AndAlso gen_XML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                    Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                Else
                    If gen_XML.Serve_H = True Then
                        Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                    End If
                    If gen_XML.Serve_W = True Then
                        Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                    End If
                End If
        End Select

        '===========================CALCOLO ENERGIA==============================================
        For nMese As Integer = 0 To 11
            Dim NonPensoNemmenoDiCalcolareNulla As Boolean = False
            If CT.Serve_SoloH Then
                NonPensoNemmenoDiCalcolareNulla = Not progettoCorrente.MeseRiscaldato(nMese)
            End If
            If CT.Serve_SoloC Then
                NonPensoNemmenoDiCalcolareNulla = Not progettoCorrente.MeseRaffrescato(nMese)
            End If

            If NonPensoNemmenoDiCalcolareNulla = False Then
                Select Case CT.Servizio
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        ' TerzaParte fills Ql_gn, Qgn_in and Etag_gn from Eta_gn. QuartaParte then
                        ' adds auxiliary energy and the electrical results for the same month.
                        Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Call Epix5_Generazione_Semplificato_CombustibileFossile_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                        Call Epix5_Generazione_Semplificato_CombustibileFossile_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False AndAlso gen_XML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                            Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                            Call Epix5_Generazione_Semplificato_CombustibileFossile_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Else
                            If gen_XML.Serve_H = True Then
                                Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                Call Epix5_Generazione_Semplificato_CombustibileFossile_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                            End If
                            If gen_XML.Serve_W = True Then
                                Call Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                Call Epix5_Generazione_Semplificato_CombustibileFossile_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                            End If
                        End If
                End Select
            End If
        Next
    End Sub

End Class
