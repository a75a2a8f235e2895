' Fills twelve monthly values for the primary-energy grid tables of clGriglia_EnergiaPrimaria.
' Aggiungi_L_V_T answers True for a fixed set of tables chosen by the class field qualeTabella.
' SettaValoreOutput_PerGeneratorePerServizio copies one generator's monthly output or input energy
' for one service into the Valore field. The shared SettaValoreOutput_PerServizio sums envelope
' needs over all heated zones into a caller's array, and can divide them by the total useful area.
' Both fill methods zero the first twelve slots before writing and scale each value by coeff_Um,
' so the array must hold at least twelve months.
Imports Termolog.Archivi
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.clGeneratore_Calcolo_2013
Imports TERMOLOG.Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio
Imports TERMOLOG.Archivi.clDati

Partial Public Class clGriglia_EnergiaPrimaria
    Inherits clGriglia_Base

     ''' <summary>
     ''' Returns True only for the table kinds listed in the cases below, read from the class field
     ''' qualeTabella. Any other table gives False, including the generator input and output tables
     ''' handled further down.
     ''' </summary>
     Private Function Aggiungi_L_V_T() As Boolean
        ' With On Error Resume Next, a runtime error moves on to the next statement instead of
        ' leaving the method.
        On Error Resume Next

        Select Case qualeTabella

            ' ------------------------------------  EDIFICIO ------------------------------------------------------------------------------------------------
            Case E_TABELLA.Fabbisogno_Involucro 'fabbisogno primario nominale dell’involucro
                Return True

            Case E_TABELLA.Ep_nd 'Labbiso energia primaria
                Return True

            ' ------------------------------------  PRODUZIONE ------------------------------------------------------------------------------------------------
            Case E_TABELLA.Fabbisogno_Energia_elettrica_Ausiliari 'fabbisogno ausiliari
                Return True

            Case E_TABELLA.FabbisogniTotali_Energia_elettrica 'CEP nren
                Return True

            Case E_TABELLA.Producibilita_InSitu_PerServizio_Phv
                Return True

            Case E_TABELLA.Delivered_OnSite_Energia_elettrica_Phv 'energia prodotta PV
                Return True

            Case E_TABELLA.Producibilita_InSitu_PerServizio_CG
                Return True

            Case E_TABELLA.Delivered_OnSite_Energia_elettrica_CG 'energia prodotta CG
                Return True

            Case E_TABELLA.ImmediatamenteUtilizzata_Energia_elettrica 'energia immediatamente utilizzata
                Return True

            Case E_TABELLA.Exported_Energia_elettrica_rete 'esportata in rete
                Return True

            Case E_TABELLA.Eccesso_Energia_elettrica 'Accumulata
                Return True

            Case E_TABELLA.Integrare_Energia_elettrica 'Integrata
                Return True

            Case E_TABELLA.Delivered_Nearby_Energia_elettrica_rete, E_TABELLA.Consumo_Energia_elettrica_rete, E_TABELLA.Costo_Energia_elettrica_rete 'prelevata da RETE, consumo rete, costo rete
                Return True

            Case E_TABELLA.Ep_rinnovabile
                Return True

            Case E_TABELLA.Ep_non_rinnovabile
                Return True

            Case E_TABELLA.Ep_totale
                Return True

            Case E_TABELLA.QR
                Return True


            Case E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA 'consumo e costo biomassa
                Return True

            Case E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA, E_TABELLA.Consumo_BIOMASSA_SOLIDA, E_TABELLA.Costo_BIOMASSA_SOLIDA 'consumo e costo biomassa
                Return True


            Case E_TABELLA.Delivered_Nearby_CARBONE, E_TABELLA.Consumo_CARBONE, E_TABELLA.Costo_CARBONE 'consumo e costo carbone
                Return True

            Case E_TABELLA.Delivered_Nearby_GASOLIO, E_TABELLA.Consumo_GASOLIO, E_TABELLA.Costo_GASOLIO 'consumo e costo gasolio/diesel
                Return True

            Case E_TABELLA.Delivered_Nearby_GAS_NATURALE, E_TABELLA.Consumo_GAS_NATURALE, E_TABELLA.Costo_GAS_NATURALE 'consumo e costo GAS_NATURALE
                Return True

            Case E_TABELLA.Delivered_Nearby_GPL, E_TABELLA.Consumo_GPL, E_TABELLA.Costo_GPL 'consumo e costo gpl
                Return True

            Case E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, E_TABELLA.Costo_OLIO_COMBUSTIBILE 'consumo e costo OLIO_COMBUSTIBILE
                Return True

            Case E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI 'consumo e costo RIFIUTI_SOLIDI_URBANI
                Return True

            Case E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO, E_TABELLA.Consumo_TELERAFFRESCAMENTO, E_TABELLA.Costo_TELERAFFRESCAMENTO 'consumo e costo TELERAFFRESCAMENTO
                Return True

            Case E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO, E_TABELLA.Consumo_TELERISCALDAMENTO, E_TABELLA.Costo_TELERISCALDAMENTO 'consumo e costo TELERISCALDAMENTO
                Return True
            Case Else
                Return False
        End Select

    End Function


    Private Sub SettaValoreOutput_PerGeneratorePerServizio(gen_XML As clGeneratoreBase_XML, gen_CALCOLO As clGeneratore_Calcolo_2013, qualeTabella As E_TABELLA, singoloServizio As E_SINGOLO_SERVIZIO, Optional CombinataHW_SenzaPrioritaW As Boolean = False)

        On Error Resume Next

        ' Valore is cleared for months 0 to 11 first. A table this method does not handle, or a
        ' service other than H, W or C, therefore leaves zeros rather than numbers from an earlier
        ' grid.
        Array.Clear(Valore, 0, 12)

        Dim elettrica As Boolean = False

        ' A heat pump counts as electric only when its saved data says so, so the pump is built
        ' and loaded from XML by its GUIDs just to read PompaElettrica.
        If gen_XML.categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen_XML.categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
            Dim PDC As New clPompaDiCalore(folderTemp, gen_XML.GUID_appartenenza, E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gen_XML.Servizio)
            PDC.CaricaDaXML(gen_XML.GUID_XML, gen_XML.GUID_appartenenza)
            elettrica = PDC.PompaElettrica

            PDC = Nothing

        ElseIf gen_XML.categoria = E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
            elettrica = True
        End If


        Dim out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing

        ' Picks the output block for the requested service; for any other service, out stays
        ' Nothing.
        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                out = gen_CALCOLO.outH

            Case E_SINGOLO_SERVIZIO.W
                out = gen_CALCOLO.outW

            Case E_SINGOLO_SERVIZIO.C
                out = gen_CALCOLO.outC
        End Select
        Select Case qualeTabella

            ' Generator output energy per month, scaled by coeff_Um. For example, Qgn_out(0) = 120
            ' with coeff_Um = 0.5 gives Valore(0) = 60.
            Case E_TABELLA.Fabbisogno_Uscita_Generatori
                For j = 0 To 11
                    Valore(j) = out.Qgn_out(j) * coeff_Um
                Next


            Case E_TABELLA.Fabbisogno_Ingresso_Generatori

                ' When heating and hot water share a generator without hot-water priority, both
                ' services' inputs are summed month by month, whatever singoloServizio is. For
                ' example, 80 for H plus 20 for W with coeff_Um = 1 gives 100.
                If CombinataHW_SenzaPrioritaW Then
                    'mischio i risultati dell'heating e wh
                    For j = 0 To 11
                        ' Electric generators report their input through the separate
                        ' Qgn_in_PompaElettrica_o_GeneratoreElettrico series; all others use
                        ' Qgn_in.
                        If elettrica Then
                            Valore(j) = (gen_CALCOLO.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(j) + gen_CALCOLO.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(j)) * coeff_Um
                        Else
                            Valore(j) = (gen_CALCOLO.outH.Qgn_in(j) + gen_CALCOLO.outW.Qgn_in(j)) * coeff_Um

                        End If
                    Next

                Else
                    For j = 0 To 11
                        If elettrica Then
                            Valore(j) = out.Qgn_in_PompaElettrica_o_GeneratoreElettrico(j) * coeff_Um
                        Else
                            Valore(j) = out.Qgn_in(j) * coeff_Um

                        End If
                    Next

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Being Shared, this method works on the caller's valore array and its own coeff_Um parameter
    ''' instead of the instance fields. It accumulates with +=, which is why the array is cleared
    ''' first.
    ''' </summary>
    Public Shared Sub SettaValoreOutput_PerServizio(Dettaglinvolucro As clSalvataggio_Involucro_2013, coeff_Um As Double, ByRef valore() As Double, qualeTabella As E_TABELLA, singoloServizio As E_SINGOLO_SERVIZIO, CalcoloOrario As Boolean)

        On Error Resume Next

        Array.Clear(valore, 0, 12)

        Select Case qualeTabella

            Case E_TABELLA.Fabbisogno_Involucro
                ' Each heated zone adds its own monthly need for the chosen service, so the result
                ' is the sum over zones.
                For Each tmpInput As Edificio.clZonaRiscaldata_11300 In Dettaglinvolucro.outINV_ZoneRiscaldate

                    For j = 0 To 11
                        Select Case singoloServizio
                            Case E_SINGOLO_SERVIZIO.H
                                valore(j) += tmpInput.outINV.risultatiH.QH_nd(j) * coeff_Um

                            Case E_SINGOLO_SERVIZIO.W

                                ' Monthly hot-water figures are used only for an hourly
                                ' calculation in zones where QwSpecificato is set, and only this
                                ' branch multiplies by 3.6.
                                If CalcoloOrario AndAlso tmpInput.QwSpecificato Then
                                    valore(j) += tmpInput.Qwnd_mensile(j) * coeff_Um * 3.6
                                Else
                                    ' Otherwise the annual Qhw_2013 is spread by the days in each
                                    ' month of a non-leap year (2010), so the twelve shares add
                                    ' back to the annual figure. For example, 3650 gives 310 for
                                    ' January and 280 for February with coeff_Um = 1.
                                    valore(j) += tmpInput.outINV.Qhw_2013 / 365 * Date.DaysInMonth(2010, j + 1) * coeff_Um

                                End If

                        Case E_SINGOLO_SERVIZIO.C
                            valore(j) += tmpInput.outINV.risultatiC.QC_nd(j) * coeff_Um

                            ' The V and ALTRO services add nothing, so they leave the cleared
                            ' zeros.
                            Case E_SINGOLO_SERVIZIO.V
                            Case E_SINGOLO_SERVIZIO.ALTRO
                            Case E_SINGOLO_SERVIZIO.ALTRO

                        End Select
                    Next
                Next


            ' Uses the same zone sums as Fabbisogno_Involucro, then divides each month by the
            ' total useful area of the zones.
            Case E_TABELLA.Ep_nd

                Dim tmp As Double = 0


                For Each tmpInput As Edificio.clZonaRiscaldata_11300 In Dettaglinvolucro.outINV_ZoneRiscaldate
                    ' Each zone's useful area is looked up by its Id in
                    ' prog.IstanzaProprieta.Zone. It is added even for services that contribute no
                    ' energy.
                    tmp += prog.IstanzaProprieta.Zone(tmpInput.Id).SUtile

                    For j = 0 To 11
                        Select Case singoloServizio
                            Case E_SINGOLO_SERVIZIO.H
                                valore(j) += tmpInput.outINV.risultatiH.QH_nd(j) * coeff_Um

                            Case E_SINGOLO_SERVIZIO.W

                                If CalcoloOrario AndAlso tmpInput.QwSpecificato Then
                                    valore(j) += tmpInput.Qwnd_mensile(j) * coeff_Um * 3.6
                                Else
                                    valore(j) += tmpInput.outINV.Qhw_2013 / 365 * Date.DaysInMonth(2010, j + 1) * coeff_Um

                                End If

                            Case E_SINGOLO_SERVIZIO.C
                                valore(j) += tmpInput.outINV.risultatiC.QC_nd(j) * coeff_Um

                            Case E_SINGOLO_SERVIZIO.V
                            Case E_SINGOLO_SERVIZIO.ALTRO
                            Case E_SINGOLO_SERVIZIO.ALTRO

                        End Select
                    Next
                Next

                ' A total area of zero yields zeros instead of a division. For example, a monthly
                ' sum of 500 over an area of 100 gives 5.
                For j As Short = 0 To 11
                    If tmp = 0 Then
                        valore(j) = 0
                    Else
                        valore(j) = valore(j) / tmp
                    End If
                Next

        End Select

    End Sub


End Class
