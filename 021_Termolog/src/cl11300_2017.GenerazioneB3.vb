' Runs the monthly generation calculations for B3 generators (fossil fuel or biomass), and
' prepares the data they work from. The first routine handles one heating plant (CT) and one
' generator. For each month it runs a mean-temperature step and then a generation step, for
' heating (H) and/or hot water (W), depending on the plant's service and the generator's flags.
' The second routine walks every plant and every generator. It fills outH, outW and outC with
' maximum and minimum nominal power, the Pint value chosen by calculation method, and monthly
' running durations stored in ks. Both routines share the class's progress bar, status label,
' text-log switch (AbilitaTXT) and current project.
Partial Public Class cl11300_2017
    Inherits cl11300

#Region "ePiX"
    ''' <summary>
    ''' Eseguo i calcoli di generazione per il tipo B3 (combustibile fossile o biomassa)
    ''' </summary>
    Private Sub Epix5_Generazione_B3_CombustibileFossile_o_Biomassa(ByVal CT As Archivi.cl_CentraleTermica, ByRef swrScrivi As System.IO.StreamWriter, ByRef gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013, ByVal gen_XML As Archivi.clGeneratoreBase_XML, ByVal gen_DB As Archivi.clGeneratore_DB)
        ' Any runtime error makes execution continue at the next statement, so a failure in one
        ' month's calculation does not stop the remaining months.
        On Error Resume Next

        'ciclo tutti i mesi
        For gg As Short = 0 To 11

            'controllo che il mese gestito sia compreso nelle stagioni di riscaldamento,raffrescamento o ACS
            Dim nonFareNiente As Boolean = False
            ' A heating-only plant skips months outside the heating season; for example, if
            ' MeseRiscaldato(6) is False, month 6 is skipped entirely.
            If CT.Serve_SoloH Then nonFareNiente = Not progettoCorrente.MeseRiscaldato(gg)
            ' A cooling-only plant skips non-cooled months; if both flags were set, this line wins
            ' because it overwrites the previous result. Plants of any other service leave the
            ' flag False and process all twelve months.
            If CT.Serve_SoloC Then nonFareNiente = Not progettoCorrente.MeseRaffrescato(gg)

            If nonFareNiente = False Then

                'A) PER RISCALDAMENTO/ACS-----------------------------------------------------
                Select Case CT.Servizio
                    ' Every branch calls the mean-temperature step before the generation step for
                    ' the same service, so the generation step can use the temperature results
                    ' computed just before it.
                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Epix5_Generazione_B3_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, gen_DB, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                        Epix5_Generazione_B3_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, gen_DB, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                    ' For a combined heating and hot-water plant, the path depends on the priority
                    ' setting and on which services this particular generator covers.
                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                        ' With no instantaneous hot-water priority and a generator declared for
                        ' both services, one calculation is run, tagged as heating (H) only,
                        ' instead of separate H and W passes.
                        If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False AndAlso gen_XML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                            Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                            Epix5_Generazione_B3_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, gen_DB, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Else
                            'A.H2) PER RISCALDAMENTO---------------------------------------
                            If gen_XML.Serve_H Then
                                Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                Epix5_Generazione_B3_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, gen_DB, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                            End If
                            'A.w2) PER ACS---------------------------------------
                            If gen_XML.Serve_W Then
                                Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                Epix5_Generazione_B3_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, gen_DB, gg, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                            End If
                        End If
                End Select
            End If
        Next


        ' After all twelve months, the progress bar advances one step, without passing its
        ' maximum, and the status label shows the next phase's text.
        If MostraStato Then
            With progressBar
                If .value < .maximum Then .value += 1
                ' ToolStripProgressBar is not given an explicit refresh here, and it and
                ' ProgressBarX are also excluded from the parent refresh below.
                If Not TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Then .refresh()
            End With
            If Not (TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_valori_relativi_al_sis
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Must run before anything that reads PnMax, PnMin, Pint_Biomassa_Caldaia or Durata from the
    ''' generators' calculation outputs, since it is the routine that assigns them. Errors are again
    ''' skipped statement by statement.
    ''' </summary>
    Private Sub Epix5_Generatori_Durate_PnMax_PnMin_Pint()
        On Error Resume Next

        If AbilitaTXT Then
            ' The log file is reopened with append set to False, so each run overwrites the
            ' previous log; it is written to the class-level swrScrivi, not to a parameter.
            Dim nome As String = CreaNomeTxt_2013("Generatori_Durate_PnMax_PnMin_Pint", False)
            swrScrivi = New System.IO.StreamWriter(nome & ".txt", False)
        End If

        For Each CT As Archivi.cl_CentraleTermica In CentraliTermiche

            If AbilitaTXT Then swrScrivi.WriteLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)

            For Each gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013 In CT.generatori_CALCOLO
                ' Each calculation record is linked to its database record by ID_DB, and that
                ' record's GUID_XML then locates the XML input definition; both lookups are needed
                ' for every generator below.
                Dim gen_DB As Archivi.clGeneratore_DB = CT.generatori_DB.FindById(gen_CALCOLO.ID_DB)
                Dim gen_XML As Archivi.clGeneratoreBase_XML = CT.generatori_XML.FindByGUID_XML(gen_DB.GUID_XML)

                If AbilitaTXT Then swrScrivi.WriteLine("Nome generatore: " & gen_DB.NomeGeneratore & " - Categoria: " & Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(gen_DB.Categoria, CT.Servizio))

                'CALCOLO PnMax PnMin solo per calcolare pint
                If CT.Serve_SoloH Then

                    ' The first argument of Pn selects the minimum (True) or maximum (False)
                    ' power. The second argument is False everywhere except the hot-water-priority
                    ' case further down.
                    gen_CALCOLO.outH.PnMax = gen_XML.Pn(False, False)
                    gen_CALCOLO.outH.PnMin = gen_XML.Pn(True, False)
                    If AbilitaTXT Then swrScrivi.WriteLine("PnMax (valore input se necessario riproporzionato):" & gen_CALCOLO.outH.PnMax)
                    If AbilitaTXT Then swrScrivi.WriteLine("PnMin (valore input se necessario riproporzionato):" & gen_CALCOLO.outH.PnMin)

                    ' For biomass, the Semplificato and Analitico_B2 methods take Pint from
                    ' Pint_Semplificato_B2, while Analitico_B3 leaves Pint unassigned.
                    If TypeOf gen_XML Is Archivi.clGeneratore_Biomassa Then
                        'Pint----------------------------------------------------------------------
                        Select Case CType(gen_XML, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione
                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                gen_CALCOLO.outH.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Biomassa).Pint_Semplificato_B2(False)
                                If AbilitaTXT Then swrScrivi.WriteLine("Pint H:" & gen_CALCOLO.outH.Pint_Biomassa_Caldaia)
                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                        End Select
                    ElseIf TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                        'Pint----------------------------------------------------------------------
                        Select Case CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).MetodoCalcolo_GeneratoreDiRelazione
                            ' For fossil fuel, only Analitico_B2 sets Pint, via Pint_B2. The empty
                            ' case makes Semplificato and Analitico_B3 do nothing. The result goes
                            ' into the same Pint_Biomassa_Caldaia field used for biomass.
                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                gen_CALCOLO.outH.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).Pint_B2(False)
                                If AbilitaTXT Then swrScrivi.WriteLine("Pint H:" & gen_CALCOLO.outH.Pint_Biomassa_Caldaia)
                        End Select
                    End If
                ElseIf CT.Serve_SoloW Then

                    gen_CALCOLO.outW.PnMax = gen_XML.Pn(False, False)
                    gen_CALCOLO.outW.PnMin = gen_XML.Pn(True, False)
                    If AbilitaTXT Then swrScrivi.WriteLine("PnMax (valore input se necessario riproporzionato):" & gen_CALCOLO.outW.PnMax)
                    If AbilitaTXT Then swrScrivi.WriteLine("PnMin (valore input se necessario riproporzionato):" & gen_CALCOLO.outW.PnMin)

                    If TypeOf gen_XML Is Archivi.clGeneratore_Biomassa Then
                        'Pint----------------------------------------------------------------------
                        Select Case CType(gen_XML, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione
                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                gen_CALCOLO.outW.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Biomassa).Pint_Semplificato_B2(False)
                                If AbilitaTXT Then swrScrivi.WriteLine("Pint W:" & gen_CALCOLO.outW.Pint_Biomassa_Caldaia)
                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                        End Select
                    ElseIf TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                        'Pint----------------------------------------------------------------------
                        Select Case CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).MetodoCalcolo_GeneratoreDiRelazione
                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                gen_CALCOLO.outW.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).Pint_B2(False)
                                If AbilitaTXT Then swrScrivi.WriteLine("Pint W:" & gen_CALCOLO.outW.Pint_Biomassa_Caldaia)
                        End Select
                    End If

                ElseIf CT.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then

                    ' In a combined plant, the heating outputs are filled only when the generator
                    ' itself serves heating, with the same Pn and Pint rules as a heating-only
                    ' plant.
                    If gen_XML.Serve_H Then
                        gen_CALCOLO.outH.PnMax = gen_XML.Pn(False, False)
                        gen_CALCOLO.outH.PnMin = gen_XML.Pn(True, False)
                        If AbilitaTXT Then swrScrivi.WriteLine("PnMax H (valore input se necessario riproporzionato):" & gen_CALCOLO.outH.PnMax)
                        If AbilitaTXT Then swrScrivi.WriteLine("PnMin H (valore input se necessario riproporzionato):" & gen_CALCOLO.outH.PnMin)

                        If TypeOf gen_XML Is Archivi.clGeneratore_Biomassa Then
                            'Pint----------------------------------------------------------------------
                            Select Case CType(gen_XML, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione
                                Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                    gen_CALCOLO.outH.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Biomassa).Pint_Semplificato_B2(False)
                                    If AbilitaTXT Then swrScrivi.WriteLine("Pint H:" & gen_CALCOLO.outH.Pint_Biomassa_Caldaia)
                                Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                            End Select
                        ElseIf TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                            'Pint----------------------------------------------------------------------
                            Select Case CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).MetodoCalcolo_GeneratoreDiRelazione
                                Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                                Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                    gen_CALCOLO.outH.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).Pint_B2(False)
                                    If AbilitaTXT Then swrScrivi.WriteLine("Pint H:" & gen_CALCOLO.outH.Pint_Biomassa_Caldaia)
                            End Select
                        End If
                    End If
                    If gen_XML.Serve_W Then
                        ' With instantaneous hot-water priority, Pn and Pint for hot water are
                        ' requested with their priority flag set to True. The PnMax obtained here
                        ' is also the divisor for the hot-water running time computed below.
                        If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then
                            gen_CALCOLO.outW.PnMax = gen_XML.Pn(False, True)
                            gen_CALCOLO.outW.PnMin = gen_XML.Pn(True, True)
                            If AbilitaTXT Then swrScrivi.WriteLine("PnMax W (valore input se necessario riproporzionato):" & gen_CALCOLO.outW.PnMax)
                            If AbilitaTXT Then swrScrivi.WriteLine("PnMin W (valore input se necessario riproporzionato):" & gen_CALCOLO.outW.PnMin)

                            If TypeOf gen_XML Is Archivi.clGeneratore_Biomassa Then
                                'Pint----------------------------------------------------------------------
                                Select Case CType(gen_XML, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione
                                    Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                        gen_CALCOLO.outW.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Biomassa).Pint_Semplificato_B2(True)
                                        If AbilitaTXT Then swrScrivi.WriteLine("Pint W:" & gen_CALCOLO.outW.Pint_Biomassa_Caldaia)
                                    Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                                End Select
                            ElseIf TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                                'Pint----------------------------------------------------------------------
                                Select Case CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).MetodoCalcolo_GeneratoreDiRelazione
                                    Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                                    Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                        gen_CALCOLO.outW.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).Pint_B2(True)
                                        If AbilitaTXT Then swrScrivi.WriteLine("Pint W:" & gen_CALCOLO.outW.Pint_Biomassa_Caldaia)
                                End Select
                            End If

                        Else
                            ' Without priority, hot-water power and Pint are computed exactly as
                            ' for a hot-water-only plant.
                            gen_CALCOLO.outW.PnMax = gen_XML.Pn(False, False)
                            gen_CALCOLO.outW.PnMin = gen_XML.Pn(True, False)
                            If AbilitaTXT Then swrScrivi.WriteLine("PnMax W (valore input se necessario riproporzionato):" & gen_CALCOLO.outW.PnMax)
                            If AbilitaTXT Then swrScrivi.WriteLine("PnMin W (valore input se necessario riproporzionato):" & gen_CALCOLO.outW.PnMin)

                            If TypeOf gen_XML Is Archivi.clGeneratore_Biomassa Then
                                'Pint----------------------------------------------------------------------
                                Select Case CType(gen_XML, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione
                                    Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                        gen_CALCOLO.outW.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Biomassa).Pint_Semplificato_B2(False)
                                        If AbilitaTXT Then swrScrivi.WriteLine("Pint W:" & gen_CALCOLO.outW.Pint_Biomassa_Caldaia)
                                    Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                                End Select
                            ElseIf TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                                'Pint----------------------------------------------------------------------
                                Select Case CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).MetodoCalcolo_GeneratoreDiRelazione
                                    Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato, Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                                    Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                        gen_CALCOLO.outW.Pint_Biomassa_Caldaia = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).Pint_B2(False)
                                        If AbilitaTXT Then swrScrivi.WriteLine("Pint W:" & gen_CALCOLO.outW.Pint_Biomassa_Caldaia)
                                End Select
                            End If

                        End If
                    End If

                ElseIf CT.Serve_SoloC Then

                    ' A cooling-only plant records only maximum and minimum power; no Pint is
                    ' computed for cooling.
                    gen_CALCOLO.outC.PnMax = gen_XML.Pn(False, False)
                    gen_CALCOLO.outC.PnMin = gen_XML.Pn(True, False)
                    If AbilitaTXT Then swrScrivi.WriteLine("PnMax (valore input se necessario riproporzionato):" & gen_CALCOLO.outC.PnMax)
                    If AbilitaTXT Then swrScrivi.WriteLine("PnMin (valore input se necessario riproporzionato):" & gen_CALCOLO.outC.PnMin)

                End If


                'ore di funzionamento---------------------------------------------------------------------
                If AbilitaTXT Then swrScrivi.WriteLine("")
                ' Durations are computed month by month, after the powers above, because the
                ' priority case divides by outW.PnMax.
                For i As Integer = 0 To 11

                    ' MonthName is 1-based, hence i + 1 for the 0-based month index.
                    If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(i + 1, False))
                    Select Case CT.Servizio
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H

                            ' Heating time is set only in heated months, taken from the heating
                            ' system linked to the plant by GUID_SI_H; other months keep whatever
                            ' value the array already holds.
                            If progettoCorrente.MeseRiscaldato(i) Then
                                gen_CALCOLO.outH.Durata(i) = SistemiImpiantistici_H.Find(CT.GUID_SI_H).outDURATA.Durata_RISCALDAMENTO(i)
                                If AbilitaTXT Then swrScrivi.WriteLine("Durata H generatore [Ms]:" & gen_CALCOLO.outH.Durata(i))
                            End If


                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            ' A hot-water-only plant uses the hot-water duration for every month,
                            ' with no seasonal check.
                            gen_CALCOLO.outW.Durata(i) = Durata_ACS(i)
                            If AbilitaTXT Then swrScrivi.WriteLine("Durata W generatore [Ms]:" & gen_CALCOLO.outW.Durata(i))
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then
                                If gen_XML.Serve_W Then
                                    ' Hot-water running time is the energy demand divided by PnMax
                                    ' × 1000. For example, Qgn_out 360 and PnMax 24 give 360 /
                                    ' 24000 = 0.015 (logged as Ms), limited to Durata_ACS(i) by
                                    ' the next line.
                                    gen_CALCOLO.outW.Durata(i) = CT.outW.Qgn_out(i) / (gen_CALCOLO.outW.PnMax * 1000)
                                    If gen_CALCOLO.outW.Durata(i) > Durata_ACS(i) Then gen_CALCOLO.outW.Durata(i) = Durata_ACS(i)
                                    If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out W della centrale [MJ]:" & CT.outW.Qgn_out(i))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Durata W generatore [Ms]:" & gen_CALCOLO.outW.Durata(i))
                                End If
                                If gen_XML.Serve_H Then
                                    ' Heating gets the rest of the month's hot-water period. With
                                    ' Durata_ACS(i) = 2.6 and a hot-water time of 0.015, heating
                                    ' gets 2.585. This relies on the hot-water value being
                                    ' computed first in the same month.
                                    gen_CALCOLO.outH.Durata(i) = (Durata_ACS(i)) - gen_CALCOLO.outW.Durata(i)
                                    If AbilitaTXT Then swrScrivi.WriteLine("Durata H generatore [Ms]:" & gen_CALCOLO.outH.Durata(i))
                                End If
                            Else
                                ' Without priority, both services run for the full hot-water
                                ' duration of the month.
                                If gen_XML.Serve_W Then
                                    gen_CALCOLO.outW.Durata(i) = Durata_ACS(i)
                                    If AbilitaTXT Then swrScrivi.WriteLine("Durata W generatore [Ms]:" & gen_CALCOLO.outW.Durata(i))
                                End If
                                If gen_XML.Serve_H Then
                                    gen_CALCOLO.outH.Durata(i) = Durata_ACS(i)
                                    If AbilitaTXT Then swrScrivi.WriteLine("Durata H generatore [Ms]:" & gen_CALCOLO.outH.Durata(i))
                                End If
                            End If

                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

                            ' A cooling plant gets durations only in cooled months, from the
                            ' cooling system linked by GUID_SI_C.
                            If progettoCorrente.MeseRaffrescato(i) Then
                                gen_CALCOLO.outC.Durata(i) = SistemiImpiantistici_C.Find(CT.GUID_SI_C).outDURATA.Durata_RAFFRESCAMENTO(i)
                                If AbilitaTXT Then swrScrivi.WriteLine("Durata C generatore [Ms]:" & gen_CALCOLO.outC.Durata(i))
                            End If

                    End Select
                    ' Each positive duration is scaled in place from Ms to ks (0.015 becomes 15).
                    ' Zero values stay as they are, and all three services are checked whatever
                    ' the plant's service.
                    If gen_CALCOLO.outH.Durata(i) > 0 Then
                        gen_CALCOLO.outH.Durata(i) *= 1000
                        If AbilitaTXT Then swrScrivi.WriteLine("Durata H [trasformata in ks]:" & gen_CALCOLO.outH.Durata(i))
                    End If
                    If gen_CALCOLO.outW.Durata(i) > 0 Then
                        gen_CALCOLO.outW.Durata(i) *= 1000
                        If AbilitaTXT Then swrScrivi.WriteLine("Durata W [trasformata in ks]:" & gen_CALCOLO.outW.Durata(i))
                    End If
                    If gen_CALCOLO.outC.Durata(i) > 0 Then
                        gen_CALCOLO.outC.Durata(i) *= 1000
                        If AbilitaTXT Then swrScrivi.WriteLine("Durata C [trasformata in ks]:" & gen_CALCOLO.outC.Durata(i))
                    End If
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                Next
                gen_DB = Nothing
                gen_XML = Nothing
            Next
            ' A blank log line separates one plant's generators from the next plant's.
            If AbilitaTXT Then swrScrivi.WriteLine("")

        Next
        ' The log is closed only after every plant and generator has been written, so the whole
        ' pass goes to a single file.
        If AbilitaTXT Then swrScrivi.Close()

        ' After the pass, the progress display advances once, just as in the generation routine,
        ' and the label shows the resource text for the durations-and-powers phase.
        If MostraStato Then
            With progressBar
                If .value < .maximum Then .value += 1
                If Not TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Then .refresh()
            End With
            If Not (TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_durate_e_potenze_gener
            If Not lblStato Is Nothing Then lblStato.Refresh()

        End If

    End Sub

#End Region

End Class
