' Computes the yearly value of one row of a primary-energy print table for one service, by adding
' up twelve monthly values taken from the 2013 plant results in Risultati_DettagliImpianto_2013.
' The service's centralization flag in p_ed decides where the months come from. When it is set,
' they come from that service's single UnitaCalcolo*_CENTRALIZZATA object. Otherwise they are
' accumulated over every unit in UnitàImmobiliari. The table decides which monthly array is read
' and which unit label is written back through the ByRef um. The function only reads form state,
' so those results need to be computed before it is called, and On Error Resume Next turns any
' failing read into a zero or partial month rather than an exception.
Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Returns the plain sum of the twelve monthly entries built up in Qv for table qualeTabella
    ''' and service singoloServizio. It also writes the table's unit label into um. For the
    ''' delivered-energy, pump and solar tables, um becomes the name of clGriglia_Base.E_UM.kWh or
    ''' E_UM.MJ. For Ep_rinnovabile, Ep_non_rinnovabile, Ep_totale and QR, um is never assigned, so
    ''' the caller gets back whatever it passed in. A table value handled by neither Select leaves
    ''' Qv at zero, so the result is 0 and um is unchanged.
    ''' </summary>
    Private Function CalcolaNearby(ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO, _
                                   ByVal qualeTabella As clGriglia_EnergiaPrimaria.E_TABELLA, _
                                   ByRef um As String) As Double

        ' From here to the end, any runtime error skips only the statement that raised it and
        ' execution continues. Examples are an output object that is Nothing, or a monthly array
        ' shorter than 12 entries. The affected month keeps whatever Qv(i) held before, which is 0
        ' on a first write. The function therefore always returns a number, and missing results
        ' show up as zeros or partial sums instead of errors reaching the caller.
        On Error Resume Next
        ' Twelve monthly slots, indices 0 to 11, all starting at 0. The per-unit branches depend
        ' on that zero start because they add with +=. Most centralized branches overwrite each
        ' slot with =, so for them the starting value only matters when the read fails.
        Dim Qv(11) As Double
        ' Starts as False. Any service that the following Select does not list is therefore
        ' handled by the per-unit branch, whatever the p_ed flags say.
        Dim CalcoloCentralizzato As Boolean

        ' Chooses which p_ed flag governs the service: H, L and V read
        ' CENTRALIZZATO_Riscaldamento, W reads CENTRALIZZATO_ACS and C reads
        ' CENTRALIZZATO_Raffrescamento. T has no case, so for T the flag stays False and the
        ' per-unit branch is always used. That is why only the per-unit branch carries T arms.
        Select Case singoloServizio
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                CalcoloCentralizzato = p_ed.CENTRALIZZATO_Riscaldamento
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                CalcoloCentralizzato = p_ed.CENTRALIZZATO_ACS
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                CalcoloCentralizzato = p_ed.CENTRALIZZATO_Raffrescamento
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                ' L has no flag of its own and shares CENTRALIZZATO_Riscaldamento with H. Changing
                ' that one setting moves H, L and V together between the centralized and per-unit
                ' sources.
                CalcoloCentralizzato = p_ed.CENTRALIZZATO_Riscaldamento
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                CalcoloCentralizzato = p_ed.CENTRALIZZATO_Riscaldamento
        End Select

        ' Centralized path: for every table except grid electricity, each month is read from the
        ' one UnitaCalcolo*_CENTRALIZZATA object of the service. The result is that single
        ' object's yearly figure, not a sum over units.
        If CalcoloCentralizzato Then
            ' qualeTabella picks the monthly array, and the inner Select on singoloServizio inside
            ' each case picks the service's object. Adding a table means adding an arm for each of
            ' the five services handled here.
            Select Case qualeTabella
                ' Even on the centralized path, the grid-electricity share comes from each unit's
                ' outPhv_*_2013 result. It is therefore accumulated over all units with += instead
                ' of being read from the centralized object.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
                    ' With an empty UnitàImmobiliari no month is touched, so the result is 0 while
                    ' um is still set to kWh after the loop.
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    ' Dividing by 3.6 is the MJ-to-kWh factor (1 kWh = 3.6 MJ),
                                    ' which matches the kWh label set after the loops. Example:
                                    ' two units with 36 and 18 in month 0 give Qv(0) = 10 + 5 =
                                    ' 15.
                                    Qv(i) += u.outPhv_H_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.outPhv_W_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.outPhv_C_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.outPhv_L_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.outPhv_V_2013.Qel_ScopertoDaPhv(i) / 3.6
                            End Select

                        Next
                    Next
                    ' Assigned after the loops finish, so the label is returned even when no unit
                    ' contributed or every read was skipped by an error.
                    um = clGriglia_Base.E_UM.kWh.ToString

                ' Fuel tables on the centralized path assign with =. Each month therefore equals
                ' exactly the centralized object's value, and nothing from any other unit is added
                ' in.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                ' If UnitaCalcoloH_CENTRALIZZATA is Nothing, this read faults on
                                ' every month and each fault is skipped. All twelve slots stay at
                                ' 0, and the function returns 0 labelled MJ.
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GAS_NATURALE(i)
                        End Select
                    Next
                    ' Natural gas is labelled MJ and returned as stored. Unlike the
                    ' grid-electricity rows, no 3.6 conversion is applied, so the label must match
                    ' the units of the source array.
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Each service reads its own Qdel_i_GASOLIO array by month index. A source array
                ' with fewer than 12 entries faults for the missing months, and those slots stay
                ' 0.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GASOLIO(i)
                        End Select
                    Next
                    ' Same MJ label as the other combustible carriers, set once after all twelve
                    ' months are filled.
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' LPG rows follow the same read-and-assign scheme from the service's centralized
                ' object, labelled MJ after the loop.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_GPL(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_GPL(i)
                        End Select
                    Next
                    ' MJ, consistent with the other fuel carriers, so totals for different fuels
                    ' can be compared in the same unit.
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Fuel-oil months are overwritten, not accumulated. Calling the function twice for
                ' this table gives the same result each time because Qv starts fresh on every
                ' call.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_OLIO_COMBUSTIBILE(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Solid biomass months come from the Qdel_i_BIOMASSA_SOLIDA array of the service's
                ' centralized object and are returned in MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_SOLIDA(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' District heating reads Qdel_i_TELERISCALDAMENTO and is labelled kWh rather than
                ' MJ. The values are still taken as stored, with no 3.6 division.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERISCALDAMENTO(i)
                        End Select
                    Next
                    ' kWh, like the grid-electricity and district-cooling rows. This is one of the
                    ' three carrier tables here that do not use MJ.
                    um = clGriglia_Base.E_UM.kWh.ToString

                ' Coal months come from the centralized object's Qdel_i_CARBONE array. A service
                ' whose centralized object is missing contributes 0 for all months.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_CARBONE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_CARBONE(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Liquid or gaseous biomass follows the same one-value-per-month assignment,
                ' labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Reads Qdel_i_RIFIUTI_SOLIDI_URBANI from the service's centralized object and
                ' returns it in MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' District cooling is read per service like the other carriers. Note that H, W, L
                ' and V also have arms here, not only C.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qdel_i_TELERAFFRESCAMENTO(i)
                        End Select
                    Next
                    ' kWh, the same label as district heating. The values are not converted from
                    ' the stored array.
                    um = clGriglia_Base.E_UM.kWh.ToString

                ' On-site pump output, taken from Qos_POMPE of the centralized object and labelled
                ' MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qos_POMPE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qos_POMPE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qos_POMPE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qos_POMPE(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qos_POMPE(i)
                        End Select
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Two table kinds share one data source: the per-service solar producibility row
                ' and the on-site solar electricity row both read Q_sol_out. For a given service
                ' and path they always show the same figure.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Sol, _
                     clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out(i)
                        End Select
                    Next
                    ' Both solar rows are labelled kWh, and the stored values are used without the
                    ' 3.6 division applied to grid electricity.
                    um = clGriglia_Base.E_UM.kWh.ToString

                ' The primary-energy rows fill the months but never assign um, so the caller's own
                ' um value is what comes back for these tables.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_rinnovabile
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_ren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_ren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_ren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_ren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_ren(i)
                        End Select
                    Next

                ' Non-renewable primary energy from Qp_nren, with um left unchanged as for the
                ' renewable row.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_non_rinnovabile
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.Qp_nren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.Qp_nren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.Qp_nren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.Qp_nren(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.Qp_nren(i)
                        End Select
                    Next

                ' Total primary energy from QpTot of the centralized object. As with the other Ep
                ' rows, um is not set.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_totale
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.QpTot(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.QpTot(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.QpTot(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.QpTot(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.QpTot(i)
                        End Select
                    Next

                ' On the centralized path QR is read as a stored monthly array rather than
                ' recomputed. The per-unit path instead derives it from QpTot and Qp_ren, so the
                ' two paths compute the share in different places.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.QR
                    For i = 0 To 11
                        Select Case singoloServizio
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloH_CENTRALIZZATA.QR(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloW_CENTRALIZZATA.QR(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloC_CENTRALIZZATA.QR(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloL_CENTRALIZZATA.QR(i)
                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                Qv(i) = Risultati_DettagliImpianto_2013.UnitaCalcoloV_CENTRALIZZATA.QR(i)
                        End Select
                    Next

            End Select
        Else
            ' Per-unit path, taken whenever the service's flag is False and always for T. Every
            ' table adds each unit's monthly value into Qv with +=, so the result is the sum over
            ' all units in UnitàImmobiliari. An empty collection gives 0.
            Select Case qualeTabella
                ' Matches the centralized grid-electricity case, with one more arm that handles T
                ' through outPhv_T_2013.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.outPhv_H_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.outPhv_W_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.outPhv_C_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.outPhv_L_2013.Qel_ScopertoDaPhv(i) / 3.6
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.outPhv_V_2013.Qel_ScopertoDaPhv(i) / 3.6
                                ' T is reachable only on this path, because the flag Select never
                                ' sets CalcoloCentralizzato for it.
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.outPhv_T_2013.Qel_ScopertoDaPhv(i) / 3.6
                            End Select

                        Next
                    Next
                    ' kWh, because of the 3.6 division above; the label is set even when the
                    ' collection is empty.
                    um = clGriglia_Base.E_UM.kWh.ToString

                ' Adds each unit's own out_UnitaCalcolo*_2013 result. A unit whose result object
                ' is Nothing faults on its line and the fault is skipped, so that unit adds
                ' nothing to that month while the others still count.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    ' Example: units with 100 and 250 in month 0 give Qv(0) = 350.
                                    ' The values are added as stored and then labelled MJ.
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_GAS_NATURALE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_GAS_NATURALE(i)
                            End Select

                        Next
                    Next
                    ' MJ, with no conversion, because the per-unit arrays are summed as stored.
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Per-unit diesel: each unit's Qdel_i_GASOLIO month is added in turn, so the slot
                ' holds the building-wide total once the outer loop ends.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_GASOLIO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_GASOLIO(i)
                            End Select

                        Next
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' LPG summed across units, with one arm per service including T, labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_GPL(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_GPL(i)
                            End Select

                        Next
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Fuel oil summed across units. The order of units does not matter because only
                ' addition is used.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_OLIO_COMBUSTIBILE(i)
                            End Select

                        Next
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Solid biomass summed across all units and returned in MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_SOLIDA(i)
                            End Select

                        Next
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' District heating summed over units and labelled kWh, with the values added as
                ' stored.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_TELERISCALDAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_TELERISCALDAMENTO(i)
                            End Select

                        Next
                    Next
                    um = clGriglia_Base.E_UM.kWh.ToString

                ' Coal summed per unit. If every unit's result is missing, all months stay 0.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_CARBONE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_CARBONE(i)
                            End Select

                        Next
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Liquid or gaseous biomass summed across units, labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                            End Select

                        Next
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Urban solid waste summed across units, labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                            End Select

                        Next
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' Sums Qdel_i_TELERAFFRESCAMENTO over units, using each unit's result object for
                ' the chosen service, T included.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qdel_i_TELERAFFRESCAMENTO(i)
                            End Select

                        Next
                    Next
                    ' District cooling summed over the units is labelled kWh, and its values are
                    ' added as stored.
                    um = clGriglia_Base.E_UM.kWh.ToString

                ' Pump output summed across units from Qos_POMPE and labelled MJ.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qos_POMPE(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qos_POMPE(i)
                            End Select

                        Next
                    Next
                    um = clGriglia_Base.E_UM.MJ.ToString

                ' As on the centralized path, both solar table kinds read Q_sol_out, here summed
                ' across units.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Sol, _
                     clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Q_sol_out(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Q_sol_out(i)
                            End Select

                        Next
                    Next
                    ' kWh for both solar rows, matching the centralized labels.
                    um = clGriglia_Base.E_UM.kWh.ToString

                ' Renewable primary energy summed across units. um is not assigned, so the
                ' caller's value is kept.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_rinnovabile
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qp_ren(i)
                            End Select

                        Next
                    Next

                ' Non-renewable primary energy summed across units, again without setting um.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_non_rinnovabile
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.Qp_nren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.Qp_nren(i)
                            End Select

                        Next
                    Next

                ' Total primary energy summed across units. um is left as passed in, as for the
                ' other Ep rows.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.Ep_totale
                    For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                        For i = 0 To 11
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    Qv(i) += u.out_UnitaCalcoloH_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    Qv(i) += u.out_UnitaCalcoloW_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    Qv(i) += u.out_UnitaCalcoloC_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    Qv(i) += u.out_UnitaCalcoloL_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    Qv(i) += u.out_UnitaCalcoloV_2013.QpTot(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    Qv(i) += u.out_UnitaCalcoloT_2013.QpTot(i)
                            End Select

                        Next
                    Next

                ' The renewable share is not averaged over units. The monthly totals and renewable
                ' parts are summed first and the ratio is taken afterwards, so each unit weighs in
                ' according to its primary energy. um is not set here.
                Case clGriglia_EnergiaPrimaria.E_TABELLA.QR
                    ' Monthly accumulators local to this case, zero on entry. They hold the
                    ' building-wide QpTot and Qp_ren for the chosen service.
                    Dim QpTotNZEB(11), QpRenNZEB(11) As Double
                    ' Months form the outer loop here, unlike the other per-unit tables. Each
                    ' month's ratio can only be taken after every unit has been added for that
                    ' month.
                    For i = 0 To 11
                        For Each u As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Risultati_DettagliImpianto_2013.UnitàImmobiliari
                            Select Case singoloServizio
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    QpTotNZEB(i) += u.out_UnitaCalcoloH_2013.QpTot(i)
                                    QpRenNZEB(i) += u.out_UnitaCalcoloH_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    QpTotNZEB(i) += u.out_UnitaCalcoloW_2013.QpTot(i)
                                    QpRenNZEB(i) += u.out_UnitaCalcoloW_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    QpTotNZEB(i) += u.out_UnitaCalcoloC_2013.QpTot(i)
                                    QpRenNZEB(i) += u.out_UnitaCalcoloC_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                                    QpTotNZEB(i) += u.out_UnitaCalcoloL_2013.QpTot(i)
                                    QpRenNZEB(i) += u.out_UnitaCalcoloL_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                                    QpTotNZEB(i) += u.out_UnitaCalcoloV_2013.QpTot(i)
                                    QpRenNZEB(i) += u.out_UnitaCalcoloV_2013.Qp_ren(i)
                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                                    QpTotNZEB(i) += u.out_UnitaCalcoloT_2013.QpTot(i)
                                    QpRenNZEB(i) += u.out_UnitaCalcoloT_2013.Qp_ren(i)
                            End Select
                        Next
                        ' Percentage of renewable over total primary energy for the month.
                        ' Example: two units with Qp_ren 30 and 50 and QpTot 100 and 150 give 80 /
                        ' 250 * 100 = 32. When QpTotNZEB(i) is 0, Double division does not throw;
                        ' it gives NaN for 0/0 or Infinity otherwise.
                        Qv(i) = QpRenNZEB(i) / QpTotNZEB(i) * 100
                        ' A ratio rejected by isNumero is stored as 0, so that month adds nothing
                        ' to the yearly sum below.
                        If Not TERMOLOG.Strumenti.Programma.isNumero(Qv(i)) Then Qv(i) = 0
                    Next

            End Select
        End If
        ' The return value is the plain sum of the twelve slots, whatever the table. For QR, on
        ' either path, twelve monthly percentages are added, so a steady 32 each month returns
        ' 384.
        CalcolaNearby = 0
        For i = 0 To 11
            ' Months left at 0 by a skipped error add nothing, so a partly missing result gives a
            ' partial yearly sum rather than an error.
            CalcolaNearby = CalcolaNearby + Qv(i)
        Next i

    End Function
End Class
