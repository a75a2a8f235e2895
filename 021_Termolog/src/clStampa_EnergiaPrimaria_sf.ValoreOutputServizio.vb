' Fills a caller-supplied array with the twelve monthly values of one printed energy table for one
' building service. A first selection handles tables built only from electricity outputs, such as
' photovoltaic, cogeneration and pump figures, and sums them over every property unit. All other
' tables jump to a shared label. There the global centralization flag for the service decides
' whether values come from the plant's single centralized calculation unit or from the sum of each
' unit's own results. A last stage converts consumption and cost tables into fuel quantity and
' money, using calorific value and price from a dictionary the caller can reuse; entries missing
' from it are looked up in the fuel archive and stored back. Runtime errors are swallowed, so the
' array can come back only partly filled.
Partial Public Class clStampa_EnergiaPrimaria_sf
    Inherits clGriglia_Base

    ''' <summary>
    ''' Service index 0 to 5 selects the H, W, C, L, V or T set of outputs; any other value adds
    ''' nothing in the per-service loops and leaves the centralization flag False. coeff_Um scales
    ''' every energy value except the QR percentage. valore is cleared and rebuilt on each call, so
    ''' its previous contents are not kept. datiCombustibili is optional; when given, it both
    ''' supplies and receives calorific value, price and unit per table key.
    ''' </summary>
    Public Shared Sub SettaValoreOutput_PerServizio(DettagliImpianto As clSalvataggio_DettagliImpianto_2013, coeff_Um As Double, ByRef valore() As Double, qualeTabella As E_TABELLA, singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, Optional ByVal datiCombustibili As Dictionary(Of E_TABELLA, Tuple(Of Double, Double, String)) = Nothing)

        ' With this handler any failing statement is skipped and execution resumes at the next
        ' one, so the routine never raises to its caller. Examples are a null output object on a
        ' unit or an index past the end of valore. A month whose read fails keeps whatever value
        ' it held before that statement.
        On Error Resume Next
        ' Only the first twelve slots are zeroed, one per month. Every += accumulation below
        ' starts from this zero, so a reused array does not carry the previous table's totals into
        ' the new one.
        Array.Clear(valore, 0, 12)
        ' This selection covers tables built only from per-unit electricity outputs. Every branch
        ' here ends the routine through the Exit Sub after End Select, except the grid consumption
        ' and grid cost tables, which jump on to the conversion stage. Every table not listed goes
        ' to Case Else.
        Select Case qualeTabella

            ' Auxiliary electricity: each unit's gross electric demand for the service, excluding
            ' the generation subsystem, summed per month. With two units at 40 and 60 in January
            ' and coeff_Um 1, valore(0) ends at 100.
            Case E_TABELLA.Fabbisogno_Energia_elettrica_Ausiliari
                ' Units are visited in collection order, which does not change the sums. An empty
                ' collection leaves all twelve months at the zero set by the clear.
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    ' t walks the twelve months, 0 to 11, matching the range cleared at the top;
                    ' every per-month loop in this routine uses the same range.
                    For t As Int16 = 0 To 11
                        ' singoloServizio is compared with plain integers. 0 to 5 map to the H, W,
                        ' C, L, V and T outputs, and this mapping is repeated unchanged in every
                        ' block of the routine.
                        Select Case singoloServizio
                            Case 0
                                ' coeff_Um multiplies each unit's value before it is added, so the
                                ' month total comes out already in the display unit; a coeff_Um of
                                ' 0 prints every month as 0.
                                valore(t) += un.outPhv_H_2013.Qel_AlLordo_Phv_EsclusaGenerazione(t) * coeff_Um
                            Case 1
                                valore(t) += un.outPhv_W_2013.Qel_AlLordo_Phv_EsclusaGenerazione(t) * coeff_Um
                            Case 2
                                valore(t) += un.outPhv_C_2013.Qel_AlLordo_Phv_EsclusaGenerazione(t) * coeff_Um
                            Case 3
                                valore(t) += un.outPhv_L_2013.Qel_AlLordo_Phv_EsclusaGenerazione(t) * coeff_Um
                            Case 4
                                valore(t) += un.outPhv_V_2013.Qel_AlLordo_Phv_EsclusaGenerazione(t) * coeff_Um
                            Case 5
                                valore(t) += un.outPhv_T_2013.Qel_AlLordo_Phv_EsclusaGenerazione(t) * coeff_Um
                        End Select
                    Next
                Next

            ' Total electric need follows the auxiliary pattern but reads Qel_AlLordo_Phv, the
            ' gross demand without the exclusion of generation.
            Case E_TABELLA.FabbisogniTotali_Energia_elettrica
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    For t As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(t) += un.outPhv_H_2013.Qel_AlLordo_Phv(t) * coeff_Um
                            Case 1
                                valore(t) += un.outPhv_W_2013.Qel_AlLordo_Phv(t) * coeff_Um
                            Case 2
                                valore(t) += un.outPhv_C_2013.Qel_AlLordo_Phv(t) * coeff_Um
                            Case 3
                                valore(t) += un.outPhv_L_2013.Qel_AlLordo_Phv(t) * coeff_Um
                            Case 4
                                valore(t) += un.outPhv_V_2013.Qel_AlLordo_Phv(t) * coeff_Um
                            Case 5
                                valore(t) += un.outPhv_T_2013.Qel_AlLordo_Phv(t) * coeff_Um
                        End Select
                    Next
                Next

            ' Photovoltaic production for the chosen service: each unit's Qel_Phv_out, added month
            ' by month.
            Case E_TABELLA.Producibilita_InSitu_PerServizio_Phv
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    For t As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(t) += un.outPhv_H_2013.Qel_Phv_out(t) * coeff_Um
                            Case 1
                                valore(t) += un.outPhv_W_2013.Qel_Phv_out(t) * coeff_Um
                            Case 2
                                valore(t) += un.outPhv_C_2013.Qel_Phv_out(t) * coeff_Um
                            Case 3
                                valore(t) += un.outPhv_L_2013.Qel_Phv_out(t) * coeff_Um
                            Case 4
                                valore(t) += un.outPhv_V_2013.Qel_Phv_out(t) * coeff_Um
                            Case 5
                                valore(t) += un.outPhv_T_2013.Qel_Phv_out(t) * coeff_Um
                        End Select
                    Next
                Next

            ' Cogeneration production for the chosen service comes from the outCG_* objects
            ' instead of the outPhv_* ones used in the branches above.
            Case E_TABELLA.Producibilita_InSitu_PerServizio_CG
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    For t As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(t) += un.outCG_H_2013.Qel_CG_out(t) * coeff_Um
                            Case 1
                                valore(t) += un.outCG_W_2013.Qel_CG_out(t) * coeff_Um
                            Case 2
                                valore(t) += un.outCG_C_2013.Qel_CG_out(t) * coeff_Um
                            Case 3
                                valore(t) += un.outCG_L_2013.Qel_CG_out(t) * coeff_Um
                            Case 4
                                valore(t) += un.outCG_V_2013.Qel_CG_out(t) * coeff_Um
                            Case 5
                                valore(t) += un.outCG_T_2013.Qel_CG_out(t) * coeff_Um
                        End Select
                    Next
                Next

            ' Electricity used on site immediately is the demand covered by photovoltaics plus the
            ' demand covered by cogeneration. For example, 30 from Phv and 20 from CG in one month
            ' with coeff_Um 1 add 50 for that unit.
            Case E_TABELLA.ImmediatamenteUtilizzata_Energia_elettrica
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    For t As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(t) += (un.outPhv_H_2013.Qel_CopertoDaPhv(t) + un.outCG_H_2013.Qel_CopertoDaCG(t)) * coeff_Um
                            Case 1
                                valore(t) += (un.outPhv_W_2013.Qel_CopertoDaPhv(t) + un.outCG_W_2013.Qel_CopertoDaCG(t)) * coeff_Um
                            Case 2
                                valore(t) += (un.outPhv_C_2013.Qel_CopertoDaPhv(t) + un.outCG_C_2013.Qel_CopertoDaCG(t)) * coeff_Um
                            Case 3
                                valore(t) += (un.outPhv_L_2013.Qel_CopertoDaPhv(t) + un.outCG_L_2013.Qel_CopertoDaCG(t)) * coeff_Um
                            Case 4
                                valore(t) += (un.outPhv_V_2013.Qel_CopertoDaPhv(t) + un.outCG_V_2013.Qel_CopertoDaCG(t)) * coeff_Um
                            Case 5
                                valore(t) += (un.outPhv_T_2013.Qel_CopertoDaPhv(t) + un.outCG_T_2013.Qel_CopertoDaCG(t)) * coeff_Um
                        End Select
                    Next
                Next

            ' Only the photovoltaic-covered part, which is the first term of the immediately-used
            ' sum above; the two tables stay consistent only while both read the same field.
            Case E_TABELLA.Delivered_OnSite_Energia_elettrica_Phv
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    For t As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(t) += un.outPhv_H_2013.Qel_CopertoDaPhv(t) * coeff_Um
                            Case 1
                                valore(t) += un.outPhv_W_2013.Qel_CopertoDaPhv(t) * coeff_Um
                            Case 2
                                valore(t) += un.outPhv_C_2013.Qel_CopertoDaPhv(t) * coeff_Um
                            Case 3
                                valore(t) += un.outPhv_L_2013.Qel_CopertoDaPhv(t) * coeff_Um
                            Case 4
                                valore(t) += un.outPhv_V_2013.Qel_CopertoDaPhv(t) * coeff_Um
                            Case 5
                                valore(t) += un.outPhv_T_2013.Qel_CopertoDaPhv(t) * coeff_Um
                        End Select
                    Next
                Next

            ' Only the cogeneration-covered part, the second term of the immediately-used sum.
            Case E_TABELLA.Delivered_OnSite_Energia_elettrica_CG
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    For t As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(t) += un.outCG_H_2013.Qel_CopertoDaCG(t) * coeff_Um
                            Case 1
                                valore(t) += un.outCG_W_2013.Qel_CopertoDaCG(t) * coeff_Um
                            Case 2
                                valore(t) += un.outCG_C_2013.Qel_CopertoDaCG(t) * coeff_Um
                            Case 3
                                valore(t) += un.outCG_L_2013.Qel_CopertoDaCG(t) * coeff_Um
                            Case 4
                                valore(t) += un.outCG_V_2013.Qel_CopertoDaCG(t) * coeff_Um
                            Case 5
                                valore(t) += un.outCG_T_2013.Qel_CopertoDaCG(t) * coeff_Um
                        End Select
                    Next
                Next

            ' Pump energy delivered on site is read from the per-unit calculation objects
            ' (out_UnitaCalcolo*), not from the Phv or CG outputs. It always sums over units
            ' whatever the centralization flag says; only the pump producibility table in the
            ' second stage has a centralized variant.
            Case E_TABELLA.Delivered_OnSite_Energia_elettrica_Pompe
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    For t As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(t) += un.out_UnitaCalcoloH_2013.Qos_POMPE(t) * coeff_Um
                            Case 1
                                valore(t) += un.out_UnitaCalcoloW_2013.Qos_POMPE(t) * coeff_Um
                            Case 2
                                valore(t) += un.out_UnitaCalcoloC_2013.Qos_POMPE(t) * coeff_Um
                            Case 3
                                valore(t) += un.out_UnitaCalcoloL_2013.Qos_POMPE(t) * coeff_Um
                            Case 4
                                valore(t) += un.out_UnitaCalcoloV_2013.Qos_POMPE(t) * coeff_Um
                            Case 5
                                valore(t) += un.out_UnitaCalcoloT_2013.Qos_POMPE(t) * coeff_Um
                        End Select
                    Next
                Next

            ' Excess and exported tables share one value, the photovoltaic surplus plus the
            ' cogeneration surplus of each unit, so the exported amount printed equals the total
            ' excess for every month.
            Case E_TABELLA.Eccesso_Energia_elettrica, E_TABELLA.Exported_Energia_elettrica_rete
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    For t As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(t) += (un.outPhv_H_2013.Qel_EccedenzaDaPhv(t) + un.outCG_H_2013.Qel_EccedenzaDaCG(t)) * coeff_Um
                            Case 1
                                valore(t) += (un.outPhv_W_2013.Qel_EccedenzaDaPhv(t) + un.outCG_W_2013.Qel_EccedenzaDaCG(t)) * coeff_Um
                            Case 2
                                valore(t) += (un.outPhv_C_2013.Qel_EccedenzaDaPhv(t) + un.outCG_C_2013.Qel_EccedenzaDaCG(t)) * coeff_Um
                            Case 3
                                valore(t) += (un.outPhv_L_2013.Qel_EccedenzaDaPhv(t) + un.outCG_L_2013.Qel_EccedenzaDaCG(t)) * coeff_Um
                            Case 4
                                valore(t) += (un.outPhv_V_2013.Qel_EccedenzaDaPhv(t) + un.outCG_V_2013.Qel_EccedenzaDaCG(t)) * coeff_Um
                            Case 5
                                valore(t) += (un.outPhv_T_2013.Qel_EccedenzaDaPhv(t) + un.outCG_T_2013.Qel_EccedenzaDaCG(t)) * coeff_Um
                        End Select
                    Next
                Next

            ' These four tables all start from Qel_ScopertoDaCG, the electric demand left
            ' uncovered after cogeneration, summed over units.
            Case E_TABELLA.Integrare_Energia_elettrica, E_TABELLA.Delivered_Nearby_Energia_elettrica_rete, E_TABELLA.Consumo_Energia_elettrica_rete, E_TABELLA.Costo_Energia_elettrica_rete
                For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                    For t As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(t) += un.outCG_H_2013.Qel_ScopertoDaCG(t) * coeff_Um
                            Case 1
                                valore(t) += un.outCG_W_2013.Qel_ScopertoDaCG(t) * coeff_Um
                            Case 2
                                valore(t) += un.outCG_C_2013.Qel_ScopertoDaCG(t) * coeff_Um
                            Case 3
                                valore(t) += un.outCG_L_2013.Qel_ScopertoDaCG(t) * coeff_Um
                            Case 4
                                valore(t) += un.outCG_V_2013.Qel_ScopertoDaCG(t) * coeff_Um
                            Case 5
                                valore(t) += un.outCG_T_2013.Qel_ScopertoDaCG(t) * coeff_Um
                        End Select
                    Next
                Next
                ' Integration and grid-delivered tables are complete here and leave. Grid
                ' consumption and grid cost jump to the label so the conversion stage can act on
                ' them. Neither branch of the second stage has a case for these two tables, so
                ' valore keeps the sums computed here, and only the division by kcal (forced to 1
                ' for grid electricity) and the multiplication by price are applied.
                If qualeTabella = E_TABELLA.Integrare_Energia_elettrica Or qualeTabella = E_TABELLA.Delivered_Nearby_Energia_elettrica_rete Then Exit Sub
                'calcolo analogo a rete quindi uso tabella rete e tolgo le cose generate in situ 
                ' il costo unitario è applicato in fase di stampa 
                ' quindi se cambio i valori a PU ok
                ' non serve il caso di confronto obiettivi (NZEB) 
                GoTo faiCaseRisorseNaturaliPreleveteNearby

                '--------------------------------------
            Case Else
                ' Fuel, solar, pump producibility, primary-energy and QR tables all continue at
                ' the shared label. A table matched by neither selection ends with twelve zeros;
                ' if it is a consumption or cost table it still passes through the conversion
                ' stage, which leaves those zeros as zeros.
                GoTo faiCaseRisorseNaturaliPreleveteNearby


        End Select
        ' Reached only by the electricity branches that did not jump, so they do not run into the
        ' label code or the fuel conversion below.
        Exit Sub


        '------------------

faiCaseRisorseNaturaliPreleveteNearby:

        ' The flag decides the data source: the plant's one shared calculation unit, or the sum of
        ' each property unit's own results. It starts False, so a service index outside 0 to 5
        ' always takes the per-unit path.
        Dim centralizzato As Boolean = False
        ' Services 0, 3, 4 and 5 all follow the heating flag. Only services 1 and 2 read their own
        ' flags, CENTRALIZZATO_ACS and CENTRALIZZATO_Raffrescamento.
        Select Case singoloServizio
            Case 0
                ' The flag is read from the global building object, not from DettagliImpianto, so
                ' the result depends on which building is loaded globally at call time.
                centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 1
                centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
            Case 2
                centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case 3
                centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 4
                centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 5
                centralizzato = Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
        End Select
        ' Centralized branch: each table reads the plant's UnitaCalcolo*_CENTRALIZZATA object for
        ' the service and assigns with =, because a single object already holds the plant total.
        If centralizzato Then

            ' Each fuel appears in three tables, delivered nearby, consumption and cost, that all
            ' load the same delivered energy. They differ only in the conversion applied at the
            ' end of the routine.
            Select Case qualeTabella

                ' Natural gas: the monthly delivered energy Qdel_i_GAS_NATURALE of the chosen
                ' service, scaled by coeff_Um.
                Case E_TABELLA.Delivered_Nearby_GAS_NATURALE, E_TABELLA.Consumo_GAS_NATURALE, E_TABELLA.Costo_GAS_NATURALE
                    ' A service outside 0 to 5 matches no case here, so the months keep the zeros
                    ' from the clear at the top.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                ' Plain assignment: running this block twice would still give the
                                ' same values, unlike the += blocks of the per-unit branch.
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_GASOLIO, E_TABELLA.Consumo_GASOLIO, E_TABELLA.Costo_GASOLIO
                    ' Gas oil follows the same pattern, reading Qdel_i_GASOLIO from the
                    ' centralized unit of the service.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_GASOLIO(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_GPL, E_TABELLA.Consumo_GPL, E_TABELLA.Costo_GPL
                    ' LPG tables read Qdel_i_GPL.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_GPL(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, E_TABELLA.Costo_OLIO_COMBUSTIBILE
                    ' Fuel oil tables read Qdel_i_OLIO_COMBUSTIBILE.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA, E_TABELLA.Consumo_BIOMASSA_SOLIDA, E_TABELLA.Costo_BIOMASSA_SOLIDA
                    ' Solid biomass tables read Qdel_i_BIOMASSA_SOLIDA.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO, E_TABELLA.Consumo_TELERISCALDAMENTO, E_TABELLA.Costo_TELERISCALDAMENTO
                    ' District heating tables read Qdel_i_TELERISCALDAMENTO; the conversion stage
                    ' still divides by the calorific value the archive returns for this category.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_CARBONE, E_TABELLA.Consumo_CARBONE, E_TABELLA.Costo_CARBONE
                    ' Coal tables read Qdel_i_CARBONE.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_CARBONE(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA
                    ' Liquid or gaseous biomass tables read Qdel_i_BIOMASSA_LIQUIDA_GASSOSA.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI
                    ' Municipal solid waste tables read Qdel_i_RIFIUTI_SOLIDI_URBANI.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO, E_TABELLA.Consumo_TELERAFFRESCAMENTO, E_TABELLA.Costo_TELERAFFRESCAMENTO
                    ' District cooling tables read Qdel_i_TELERAFFRESCAMENTO for whichever service
                    ' is chosen, heating included, as with every fuel here.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------

                    '--------------------------------------
                Case E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
                    ' Pump producibility for a centralized plant reads Qos_POMPE from the shared
                    ' unit. This is the same field that the per-unit delivered pump table in the
                    ' first stage sums across units.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
                            Case 2

                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
                            Case 3

                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
                            Case 4

                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
                            Case 5

                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qos_POMPE(i) * coeff_Um
                        End Select

                    Next
                    '-------------------------------

                Case E_TABELLA.Producibilita_InSitu_PerServizio_Sol, E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
                    ' Solar production and the solar on-site delivered table share one value,
                    ' Q_sol_out of the service's centralized unit.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Q_sol_out(i) * coeff_Um
                        End Select
                    Next
                    '-------------------------------
                Case E_TABELLA.Ep_rinnovabile
                    ' Renewable primary energy of the service, Qp_ren, per month.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qp_ren(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qp_ren(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qp_ren(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qp_ren(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qp_ren(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qp_ren(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Ep_non_rinnovabile
                    ' Non-renewable primary energy, Qp_nren, per month.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qp_nren(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qp_nren(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qp_nren(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qp_nren(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qp_nren(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qp_nren(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.Ep_totale
                    ' Total primary energy, QpTot, per month; QR below divides the renewable part
                    ' by this same field.
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                valore(i) = DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.QpTot(i) * coeff_Um
                            Case 1
                                valore(i) = DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.QpTot(i) * coeff_Um
                            Case 2
                                valore(i) = DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.QpTot(i) * coeff_Um
                            Case 3
                                valore(i) = DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.QpTot(i) * coeff_Um
                            Case 4
                                valore(i) = DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.QpTot(i) * coeff_Um
                            Case 5
                                valore(i) = DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.QpTot(i) * coeff_Um
                        End Select
                    Next
                    '--------------------------------------
                Case E_TABELLA.QR
                    ' QR is a percentage: renewable primary energy over total primary energy,
                    ' times 100. coeff_Um is not applied, since the units cancel in the ratio.
                    Dim Ptot(11), Qren(11) As Double
                    For i As Int16 = 0 To 11
                        Select Case singoloServizio
                            Case 0
                                ' Ptot and Qren are freshly zeroed local arrays, so += here gives
                                ' the same result as assignment.
                                Ptot(i) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.QpTot(i)
                                Qren(i) += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Qp_ren(i)
                            Case 1
                                Ptot(i) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.QpTot(i)
                                Qren(i) += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Qp_ren(i)
                            Case 2
                                Ptot(i) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.QpTot(i)
                                Qren(i) += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Qp_ren(i)
                            Case 3
                                Ptot(i) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.QpTot(i)
                                Qren(i) += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Qp_ren(i)
                            Case 4
                                Ptot(i) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.QpTot(i)
                                Qren(i) += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Qp_ren(i)
                            Case 5
                                Ptot(i) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.QpTot(i)
                                Qren(i) += DettagliImpianto.UnitaCalcoloT_CENTRALIZZATA.Qp_ren(i)
                        End Select
                        ' Example: Qren 30 and Ptot 120 give 25. When Ptot is 0, Double division
                        ' returns NaN (0/0) or Infinity without raising an error. The next line
                        ' sets the month to 0 whenever isNumero rejects the result.
                        valore(i) = (Qren(i) / Ptot(i)) * 100
                        If Strumenti.Programma.isNumero(valore(i)) = False Then valore(i) = 0
                    Next
                    '--------------------------------------
            End Select
        Else
            ' Non-centralized branch: the same tables, but each one sums the
            ' out_UnitaCalcolo*_2013 objects of every property unit with +=. This relies on the
            ' clear at the top of the routine.
            Select Case qualeTabella

                Case E_TABELLA.Delivered_Nearby_GAS_NATURALE, E_TABELLA.Consumo_GAS_NATURALE, E_TABELLA.Costo_GAS_NATURALE
                    ' Per-unit natural gas delivered energy summed over all units. For example,
                    ' three units at 10, 20 and 5 with coeff_Um 1 give 35 for that month.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    ' += accumulates across the outer unit loop; each month index
                                    ' receives one addition per unit.
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_GAS_NATURALE(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_GAS_NATURALE(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_GAS_NATURALE(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_GAS_NATURALE(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_GAS_NATURALE(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_GAS_NATURALE(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_GASOLIO, E_TABELLA.Consumo_GASOLIO, E_TABELLA.Costo_GASOLIO
                    ' Gas oil, summed over units from Qdel_i_GASOLIO.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_GASOLIO(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_GASOLIO(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_GASOLIO(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_GASOLIO(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_GASOLIO(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_GASOLIO(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_GPL, E_TABELLA.Consumo_GPL, E_TABELLA.Costo_GPL
                    ' LPG, summed over units from Qdel_i_GPL.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_GPL(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_GPL(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_GPL(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_GPL(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_GPL(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_GPL(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, E_TABELLA.Costo_OLIO_COMBUSTIBILE
                    ' Fuel oil, summed over units from Qdel_i_OLIO_COMBUSTIBILE.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_OLIO_COMBUSTIBILE(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA, E_TABELLA.Consumo_BIOMASSA_SOLIDA, E_TABELLA.Costo_BIOMASSA_SOLIDA
                    ' Solid biomass, summed over units from Qdel_i_BIOMASSA_SOLIDA.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_SOLIDA(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO, E_TABELLA.Consumo_TELERISCALDAMENTO, E_TABELLA.Costo_TELERISCALDAMENTO
                    ' District heating, summed over units from Qdel_i_TELERISCALDAMENTO.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_TELERISCALDAMENTO(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_CARBONE, E_TABELLA.Consumo_CARBONE, E_TABELLA.Costo_CARBONE
                    ' Coal, summed over units from Qdel_i_CARBONE.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_CARBONE(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_CARBONE(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_CARBONE(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_CARBONE(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_CARBONE(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_CARBONE(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA
                    ' Liquid or gaseous biomass, summed over units.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI
                    ' Municipal solid waste, summed over units.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO, E_TABELLA.Consumo_TELERAFFRESCAMENTO, E_TABELLA.Costo_TELERAFFRESCAMENTO
                    ' District cooling, summed over units.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qdel_i_TELERAFFRESCAMENTO(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------

                    '--------------------------------------
                Case E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
                    ' Pump producibility without centralization: each unit's Qos_POMPE. It gives
                    ' the same figure as the first-stage delivered pump table, except that table
                    ' does not depend on the centralization flag.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qos_POMPE(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qos_POMPE(i) * coeff_Um
                                Case 2

                                    valore(i) += un.out_UnitaCalcoloC_2013.Qos_POMPE(i) * coeff_Um
                                Case 3

                                    valore(i) += un.out_UnitaCalcoloL_2013.Qos_POMPE(i) * coeff_Um
                                Case 4

                                    valore(i) += un.out_UnitaCalcoloV_2013.Qos_POMPE(i) * coeff_Um
                                Case 5

                                    valore(i) += un.out_UnitaCalcoloT_2013.Qos_POMPE(i) * coeff_Um
                            End Select

                        Next
                    Next
                    '-------------------------------

                Case E_TABELLA.Producibilita_InSitu_PerServizio_Sol, E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
                    ' Solar production and the solar on-site delivered table, summed over units
                    ' from Q_sol_out.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Q_sol_out(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Q_sol_out(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Q_sol_out(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Q_sol_out(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Q_sol_out(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Q_sol_out(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '-------------------------------
                Case E_TABELLA.Ep_rinnovabile
                    ' Renewable primary energy summed over units.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qp_ren(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qp_ren(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qp_ren(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qp_ren(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qp_ren(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qp_ren(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Ep_non_rinnovabile
                    ' Non-renewable primary energy summed over units.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.Qp_nren(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.Qp_nren(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.Qp_nren(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.Qp_nren(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.Qp_nren(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.Qp_nren(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.Ep_totale
                    ' Total primary energy summed over units.
                    For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                        For i As Int16 = 0 To 11
                            Select Case singoloServizio
                                Case 0
                                    valore(i) += un.out_UnitaCalcoloH_2013.QpTot(i) * coeff_Um
                                Case 1
                                    valore(i) += un.out_UnitaCalcoloW_2013.QpTot(i) * coeff_Um
                                Case 2
                                    valore(i) += un.out_UnitaCalcoloC_2013.QpTot(i) * coeff_Um
                                Case 3
                                    valore(i) += un.out_UnitaCalcoloL_2013.QpTot(i) * coeff_Um
                                Case 4
                                    valore(i) += un.out_UnitaCalcoloV_2013.QpTot(i) * coeff_Um
                                Case 5
                                    valore(i) += un.out_UnitaCalcoloT_2013.QpTot(i) * coeff_Um
                            End Select
                        Next
                    Next
                    '--------------------------------------
                Case E_TABELLA.QR
                    ' Months are the outer loop and units the inner one, the reverse of the other
                    ' per-unit blocks. Totals are collected across units before the ratio is
                    ' taken, so the result is the building's share, not an average of unit shares.
                    ' For example, unit A at 10 of 40 and unit B at 30 of 60 give 40 of 100, which
                    ' is 40, not the average of 25 and 50.
                    Dim Ptot(11), Qren(11) As Double
                    For i As Int16 = 0 To 11
                        For Each un As Archivi.Edificio.UnitàImmobiliare In DettagliImpianto.UnitàImmobiliari
                            Select Case singoloServizio
                                Case 0
                                    Ptot(i) += un.out_UnitaCalcoloH_2013.QpTot(i)
                                    Qren(i) += un.out_UnitaCalcoloH_2013.Qp_ren(i)
                                Case 1
                                    Ptot(i) += un.out_UnitaCalcoloW_2013.QpTot(i)
                                    Qren(i) += un.out_UnitaCalcoloW_2013.Qp_ren(i)
                                Case 2
                                    Ptot(i) += un.out_UnitaCalcoloC_2013.QpTot(i)
                                    Qren(i) += un.out_UnitaCalcoloC_2013.Qp_ren(i)
                                Case 3
                                    Ptot(i) += un.out_UnitaCalcoloL_2013.QpTot(i)
                                    Qren(i) += un.out_UnitaCalcoloL_2013.Qp_ren(i)
                                Case 4
                                    Ptot(i) += un.out_UnitaCalcoloV_2013.QpTot(i)
                                    Qren(i) += un.out_UnitaCalcoloV_2013.Qp_ren(i)
                                Case 5
                                    Ptot(i) += un.out_UnitaCalcoloT_2013.QpTot(i)
                                    Qren(i) += un.out_UnitaCalcoloT_2013.Qp_ren(i)
                            End Select
                        Next
                        ' The division runs after all units for month i have been added; the same
                        ' zero-total handling as the centralized QR applies.
                        valore(i) = (Qren(i) / Ptot(i)) * 100
                        If Strumenti.Programma.isNumero(valore(i)) = False Then valore(i) = 0
                    Next
                    '--------------------------------------
            End Select
        End If
        ' The conversion stage needs the dictionary. Without it, consumption and cost tables come
        ' back in energy units exactly as loaded above.
        If datiCombustibili Is Nothing Then Exit Sub
        ' Only consumption and cost tables are converted; delivered, producibility, primary-energy
        ' and QR tables keep their values.
        If Not TabellaIsConsumo(qualeTabella) AndAlso Not TabellaIsCosto(qualeTabella) Then Exit Sub
        '----------------------------------------


        Dim kcal As Double = 0
        ' costo stays 0 if neither the cache nor the lookup sets it, and then every cost month
        ' becomes 0 whenever kcal is non-zero.
        Dim costo As Double = 0
        Dim um As String = String.Empty
        ' Consumption and cost of the same fuel share one cache entry, keyed by the cost table. A
        ' consumption table uses its own enum value plus one, and the fallback selection below
        ' lists only Costo_ members, so a consumption lookup only finds data when its Costo_
        ' member directly follows its Consumo_ member in E_TABELLA. IIf evaluates both arms and
        ' returns Object, which is then converted back to E_TABELLA.
        Dim KEY As E_TABELLA = IIf(TabellaIsConsumo(qualeTabella), qualeTabella + 1, qualeTabella)
        ' A cached entry supplies the calorific value (Item1) and the unit price (Item2); the unit
        ' string in Item3 is not read here. The IsNot Nothing test always holds at this point
        ' because of the exit above.
        If datiCombustibili IsNot Nothing AndAlso datiCombustibili.ContainsKey(KEY) Then
            kcal = datiCombustibili(KEY).Item1
            costo = datiCombustibili(KEY).Item2
        Else
            ' Without a cached entry, the values come from the fuel archive by category. A key not
            ' listed here leaves kcal at 0, which later disables the conversion.
            Select Case KEY
                Case E_TABELLA.Costo_GAS_NATURALE
                    ' Every category uses the same argument pattern; only the category constant
                    ' changes. kcal, costo and um are then whatever the call leaves in them.
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE, kcal, String.Empty, costo, um, 0, False, 0)

                Case E_TABELLA.Costo_GASOLIO
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.GASOLIO, kcal, String.Empty, costo, um, 0, False, 0)

                Case E_TABELLA.Costo_GPL
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.GPL, kcal, String.Empty, costo, um, 0, False, 0)

                Case E_TABELLA.Costo_OLIO_COMBUSTIBILE
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, kcal, String.Empty, costo, um, 0, False, 0)

                Case E_TABELLA.Costo_BIOMASSA_SOLIDA
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA, kcal, String.Empty, costo, um, 0, False, 0)

                Case E_TABELLA.Costo_TELERISCALDAMENTO
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, kcal, String.Empty, costo, um, 0, False, 0)

                Case E_TABELLA.Costo_CARBONE
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.CARBONE, kcal, String.Empty, costo, um, 0, False, 0)

                Case E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, kcal, String.Empty, costo, um, 0, False, 0)

                Case E_TABELLA.Costo_Energia_elettrica_rete
                    ' Grid electricity uses the same archive call as the fuels for its price and
                    ' unit.
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, kcal, String.Empty, costo, um, 0, False, 0)
                    ' Grid electricity is already an energy figure, so kcal is forced to 1 after
                    ' the call. Consumption then equals the energy sum, and cost equals energy
                    ' times price; the calorific value returned by the call is ignored.
                    kcal = 1
                Case E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI, kcal, String.Empty, costo, um, 0, False, 0)

                Case E_TABELLA.Costo_TELERAFFRESCAMENTO
                    Archivi.clCombustibile.informazioniCategoria(Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, kcal, String.Empty, costo, um, 0, False, 0)
            End Select
            ' The triple is stored even when kcal is 0 for an unlisted key, so later calls with
            ' the same dictionary skip the archive. Dictionary is a reference type, so the
            ' caller's instance receives the new entry.
            If datiCombustibili IsNot Nothing Then datiCombustibili(KEY) = New Tuple(Of Double, Double, String)(kcal, costo, um)
        End If

        ' A zero calorific value would make the division return Infinity or NaN. Skipping the
        ' block leaves the energy values unconverted instead.
        If kcal <> 0 Then 'Se KCal <> di 0 è valido
            ' Consumption is expressed in fuel units: energy divided by calorific value.
            If TabellaIsConsumo(qualeTabella) Then
                For i As Int16 = 0 To 11
                    ' Example: 1000 with kcal 10 gives 100.
                    valore(i) = valore(i) / kcal
                Next
            End If
            ' Cost is the same quantity times the unit price.
            If TabellaIsCosto(qualeTabella) Then
                For i As Int16 = 0 To 11
                    ' Example: 1000 with kcal 10 and costo 0.8 gives (1000 / 10) * 0.8 = 80. For
                    ' grid electricity, kcal is 1, so 1000 with costo 0.2 gives 200.
                    valore(i) = (valore(i) / kcal) * costo
                Next
            End If
        End If
    End Sub


End Class
