' Builds the per-service rows of a primary-energy report table. Tabella_PerServizio_Impianto
' writes the header and picks a row label from qualeTabella. For each service in turn (H, W, C
' when a cooling plant exists, and services 3 to 5 when Aggiungi_L_V_T allows) it fills the shared
' Valore array with monthly figures and prints one row. Every routine that fills a monthly array
' first clears entries 0 to 11, so each row starts from zero.
' SettaValoreOutput_PerGeneratorePerServizio reads one generator's calculated output. The shared
' SettaValoreOutput_PerServizio sums envelope needs over the heated zones and, for Ep_nd, divides
' them by the total useful area.
Imports TERMOLOG.Servizi
Imports TERMOLOG.Archivi
Partial Public Class clStampa_EnergiaPrimaria_sf
    Inherits clGriglia_Base


#Region "QUALE TABELLA STAMPO"


    ''' <summary>
    ''' Any runtime error inside this routine is skipped and execution resumes at the next
    ''' statement, so a failing row still lets the following rows and the blank separator row be
    ''' written.
    ''' </summary>
    Private Sub Tabella_PerServizio_Impianto()
        'aggiunge intestazione tabella
        '---------------------------

        On Error Resume Next

        Tabella_Intestazione()

        ' The unit must be set before the Select below, because the QR case overwrites Testo_Um
        ' with "%" afterwards; reversing these two steps would lose that override.
        Setta_Um(Um)

        ' Chooses the row label from the table kind; the energy-carrier groups share one label
        ' across their delivered, consumption and cost tables. Kinds not listed here leave
        ' Testo_Riga at whatever value it already held.
        Select Case qualeTabella

            'PRODUZIONE EP IMMEDIATAMENTE VALORIZZABILE
            '-------------------------------------------
            Case E_TABELLA.Producibilita_InSitu_PerServizio_Sol, E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
                Testo_Riga = My.Resources.Energia_termica_da_solare_term0
            Case E_TABELLA.Producibilita_InSitu_PerServizio_Phv, E_TABELLA.Delivered_OnSite_Energia_elettrica_Phv
                Testo_Riga = My.Resources.Energia_elettrica_da_fotov_min0
            Case E_TABELLA.Producibilita_InSitu_PerServizio_CG, E_TABELLA.Delivered_OnSite_Energia_elettrica_CG
                Testo_Riga = My.Resources.Energia_elettrica_da_cogenerat
            Case E_TABELLA.Producibilita_InSitu_PerServizio_Pompe, E_TABELLA.Delivered_OnSite_Energia_elettrica_Pompe
                Testo_Riga = My.Resources.Energia_estratta_dalla_pompa_d0

            'FABBISOGNO E_TABELLA.ELETTRICO  
            '-------------------------------------------
            Case E_TABELLA.Fabbisogno_Energia_elettrica_Ausiliari, E_TABELLA.FabbisogniTotali_Energia_elettrica, E_TABELLA.ImmediatamenteUtilizzata_Energia_elettrica, E_TABELLA.Eccesso_Energia_elettrica, E_TABELLA.Integrare_Energia_elettrica
                Testo_Riga = My.Resources.Energia_elettrica0

            'RETE
            '--------------------
            Case E_TABELLA.Delivered_Nearby_Energia_elettrica_rete, E_TABELLA.Consumo_Energia_elettrica_rete, E_TABELLA.Costo_Energia_elettrica_rete, E_TABELLA.Exported_Energia_elettrica_rete
                Testo_Riga = My.Resources.Energia_elettrica_da_rete

            Case E_TABELLA.QR
                Testo_Riga = "QR"
                Testo_Um = "%"
            Case E_TABELLA.Delivered_Nearby_GAS_NATURALE, E_TABELLA.Consumo_GAS_NATURALE, E_TABELLA.Costo_GAS_NATURALE
                Testo_Riga = My.Resources.Gas_naturale
            Case E_TABELLA.Delivered_Nearby_GASOLIO, E_TABELLA.Consumo_GASOLIO, E_TABELLA.Costo_GASOLIO
                Testo_Riga = My.Resources.Gasolio
            Case E_TABELLA.Delivered_Nearby_GPL, E_TABELLA.Consumo_GPL, E_TABELLA.Costo_GPL
                Testo_Riga = My.Resources.GPL
            Case E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, E_TABELLA.Costo_OLIO_COMBUSTIBILE
                Testo_Riga = My.Resources.Olio_Combustibile0
            Case E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA, E_TABELLA.Consumo_BIOMASSA_SOLIDA, E_TABELLA.Costo_BIOMASSA_SOLIDA
                Testo_Riga = My.Resources.Biomassa_solida
            Case E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO, E_TABELLA.Consumo_TELERISCALDAMENTO, E_TABELLA.Costo_TELERISCALDAMENTO
                Testo_Riga = My.Resources.Teleriscaldamento
            Case E_TABELLA.Delivered_Nearby_CARBONE, E_TABELLA.Consumo_CARBONE, E_TABELLA.Costo_CARBONE
                Testo_Riga = My.Resources.Carbone
            Case E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA
                Testo_Riga = My.Resources.Biomassa_liquida_o_gassosa
            Case E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI
                Testo_Riga = My.Resources.Rifiuti_solidi_urbani
            Case E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO, E_TABELLA.Consumo_TELERAFFRESCAMENTO, E_TABELLA.Costo_TELERAFFRESCAMENTO
                Testo_Riga = My.Resources.Teleraffrescamento
            Case E_TABELLA.Ep_rinnovabile
                Testo_Riga = My.Resources.Ep_rinnovabile
            Case E_TABELLA.Ep_non_rinnovabile
                Testo_Riga = My.Resources.Ep_non_rinnovabile
            Case E_TABELLA.Ep_totale
                Testo_Riga = My.Resources.Ep_totale
        End Select
        ' Fills Valore for heating using plant details and fuel data, then prints the heating row,
        ' which is the only row that carries the label.
        SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.H, DatiCombustibili)
        Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.H, "")
        ' Clears the label so the later service rows are printed without repeating it.
        Testo_Riga = ""
        SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.W, DatiCombustibili)
        Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.W, "")
        ' The cooling row is written only when the project does not flag the building as having no
        ' cooling plant.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, Archivi.clDati.E_SINGOLO_SERVIZIO.C, DatiCombustibili)
            Tabella_Riga_PerServizio(Archivi.clDati.E_SINGOLO_SERVIZIO.C, "")
        End If

        'LOMBARDIA
        '--------------------------

        If Aggiungi_L_V_T() Then
            ' Services 3, 4 and 5 are passed as plain integer values. Each is added only when
            ' Aggiungi_L_V_T accepts the table kind and the project does not flag that service's
            ' plant as absent.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, 3I, DatiCombustibili)
                Tabella_Riga_PerServizio(3I, "")
            End If
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, 4I, DatiCombustibili)
                Tabella_Riga_PerServizio(4I, "")
            End If
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Valore, qualeTabella, 5I, DatiCombustibili)
                Tabella_Riga_PerServizio(5I, "")
            End If
        End If
        ' A blank row closes the table so the next table printed does not run into this one.
        rigaVuota()

    End Sub

    ''' <summary>
    ''' Decides whether the table kind gets the extra rows for services 3 to 5. It returns True for
    ''' envelope needs, Ep_nd, electricity, grid, every fuel carrier, the EP totals and QR. Solar
    ''' thermal and heat-pump production tables fall to Case Else and return False.
    ''' </summary>
    Private Function Aggiungi_L_V_T() As Boolean
        On Error Resume Next

        Select Case qualeTabella

            Case E_TABELLA.Fabbisogno_Involucro, E_TABELLA.Ep_nd, E_TABELLA.Fabbisogno_Energia_elettrica_Ausiliari, E_TABELLA.FabbisogniTotali_Energia_elettrica, E_TABELLA.Producibilita_InSitu_PerServizio_Phv, E_TABELLA.Delivered_OnSite_Energia_elettrica_Phv, E_TABELLA.Producibilita_InSitu_PerServizio_CG, E_TABELLA.Delivered_OnSite_Energia_elettrica_CG, E_TABELLA.ImmediatamenteUtilizzata_Energia_elettrica, E_TABELLA.Exported_Energia_elettrica_rete, E_TABELLA.Eccesso_Energia_elettrica, E_TABELLA.Integrare_Energia_elettrica, E_TABELLA.Delivered_Nearby_Energia_elettrica_rete, E_TABELLA.Consumo_Energia_elettrica_rete, E_TABELLA.Costo_Energia_elettrica_rete, E_TABELLA.Ep_rinnovabile, E_TABELLA.Ep_non_rinnovabile, E_TABELLA.Ep_totale, E_TABELLA.QR
                Return True
            Case E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA
                Return True
            Case E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA, E_TABELLA.Consumo_BIOMASSA_SOLIDA, E_TABELLA.Costo_BIOMASSA_SOLIDA
                Return True
            Case E_TABELLA.Delivered_Nearby_CARBONE, E_TABELLA.Consumo_CARBONE, E_TABELLA.Costo_CARBONE
                Return True
            Case E_TABELLA.Delivered_Nearby_GASOLIO, E_TABELLA.Consumo_GASOLIO, E_TABELLA.Costo_GASOLIO
                Return True
            Case E_TABELLA.Delivered_Nearby_GAS_NATURALE, E_TABELLA.Consumo_GAS_NATURALE, E_TABELLA.Costo_GAS_NATURALE
                Return True
            Case E_TABELLA.Delivered_Nearby_GPL, E_TABELLA.Consumo_GPL, E_TABELLA.Costo_GPL
                Return True
            Case E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, E_TABELLA.Costo_OLIO_COMBUSTIBILE
                Return True
            Case E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI
                Return True
            Case E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO, E_TABELLA.Consumo_TELERAFFRESCAMENTO, E_TABELLA.Costo_TELERAFFRESCAMENTO
                Return True
            Case E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO, E_TABELLA.Consumo_TELERISCALDAMENTO, E_TABELLA.Costo_TELERISCALDAMENTO
                Return True
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' Fills Valore with one generator's monthly figures for one service, scaled by coeff_Um. Only
    ''' the generator output and generator input tables set values; any other kind leaves the array
    ''' zeroed.
    ''' </summary>
    Private Sub SettaValoreOutput_PerGeneratorePerServizio(ByVal gen_XML As clGeneratoreBase_XML, _
                                           ByVal gen_CALCOLO As clGeneratore_Calcolo_2013, _
                                           ByVal qualeTabella As E_TABELLA, _
                                           ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, Optional ByVal CombinataHW_SenzaPrioritaW As Boolean = False)
        On Error Resume Next

        ' Months are indexes 0 to 11, so Valore must hold at least 12 entries.
        Array.Clear(Valore, 0, 12)
        Dim ElettricoOElettro As Boolean = False
        ' For heat-pump categories the heat pump is loaded from XML to read its PompaElettrica
        ' flag. Electric generators always count as electric. Every other category stays
        ' non-electric.
        If gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
            With New clPompaDiCalore(folderTemp, gen_XML.GUID_appartenenza, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gen_XML.Servizio)
                .CaricaDaXML(gen_XML.GUID_XML, gen_XML.GUID_appartenenza)
                ElettricoOElettro = .PompaElettrica
            End With
        ElseIf gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
            ElettricoOElettro = True
        End If
        ' For a service other than H, W or C, OUT stays Nothing. Reading it then raises an error,
        ' which On Error Resume Next skips, so the month's value stays at the zero set by
        ' Array.Clear.
        Dim OUT As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Select Case singoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                OUT = gen_CALCOLO.outH
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                OUT = gen_CALCOLO.outW
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                OUT = gen_CALCOLO.outC
        End Select
        Select Case qualeTabella
            Case E_TABELLA.Fabbisogno_Uscita_Generatori
                For i As Short = 0 To 11
                    ' Generator output, scaled to the display unit.
                    Valore(i) = OUT.Qgn_out(i) * coeff_Um
                Next

            Case E_TABELLA.Fabbisogno_Ingresso_Generatori
                ' A combined H+W generator without W priority reports the sum of its heating and
                ' hot-water inputs whatever singoloServizio is. For example, with outH 100, outW
                ' 20 and coeff_Um 1, the month shows 120.
                Dim sommaW As Boolean = CombinataHW_SenzaPrioritaW
                If sommaW Then
                    For i As Short = 0 To 11
                        If ElettricoOElettro Then
                            ' Electric generators use the electrical input quantity rather than
                            ' Qgn_in.
                            Valore(i) = (gen_CALCOLO.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i) + gen_CALCOLO.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i)) * coeff_Um
                        Else
                            Valore(i) = (gen_CALCOLO.outH.Qgn_in(i) + gen_CALCOLO.outW.Qgn_in(i)) * coeff_Um
                        End If
                    Next
                Else
                    ' Otherwise only the input of the selected service's output block is used.
                    For i As Short = 0 To 11
                        If ElettricoOElettro Then
                            Valore(i) = OUT.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i) * coeff_Um
                        Else
                            Valore(i) = OUT.Qgn_in(i) * coeff_Um
                        End If
                    Next
                End If


        End Select




    End Sub



    ''' <summary>
    ''' Shared, so it can run without an instance. It adds up each heated zone's monthly need for
    ''' one service into valore. For Ep_nd it then divides the totals by the summed useful area.
    ''' </summary>
    Public Shared Sub SettaValoreOutput_PerServizio(ByVal Dettaglinvolucro As clSalvataggio_Involucro_2013, _
                                           ByVal coeff_Um As Double, _
                                           ByRef valore As Double(), _
                                           ByVal qualeTabella As E_TABELLA, _
                                           ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, CalcoloOrario As Boolean)

        On Error Resume Next

        ' valore is reset first, because the loops below only add to it.
        Array.Clear(valore, 0, 12)

        Select Case qualeTabella

            Case E_TABELLA.Fabbisogno_Involucro
                ' Fabbisogno_Involucro is the plain sum of every heated zone's monthly need.
                For Each zona As Termolog.Archivi.Edificio.clZonaRiscaldata_11300 In Dettaglinvolucro.outINV_ZoneRiscaldate

                    For i As Short = 0 To 11
                        Select Case singoloServizio
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                valore(i) += zona.outINV.risultatiH.QH_nd(i) * coeff_Um
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                ' The zone's monthly hot-water values are used, scaled by 3.6,
                                ' only for an hourly calculation and only when the zone has a
                                ' specified water need.
                                If CalcoloOrario AndAlso zona.QwSpecificato Then
                                    valore(i) += zona.Qwnd_mensile(i) * coeff_Um * 3.6
                                Else
                                    ' In every other case the yearly Qhw_2013 is spread across the
                                    ' months by their day count. Year 2010 is not a leap year, so
                                    ' February has 28 days. For example, Qhw_2013 3650 with
                                    ' coeff_Um 1 gives 310 for January and 280 for February.
                                    valore(i) += zona.outINV.Qhw_2013 / 365 * DateTime.DaysInMonth(2010, i + 1) * coeff_Um
                                End If
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                valore(i) += zona.outINV.risultatiC.QC_nd(i) * coeff_Um
                            ' Services 3 to 5 add nothing here, so their rows stay at zero for
                            ' this table.
                            Case 3I
                            Case 4I
                            Case 5I
                        End Select
                    Next i
                Next

            ' Ep_nd accumulates the same needs as above, but also sums each zone's useful area
            ' looked up by zona.Id in the global project.
            Case E_TABELLA.Ep_nd
                Dim areaRif As Double = 0
                For Each zona As Termolog.Archivi.Edificio.clZonaRiscaldata_11300 In Dettaglinvolucro.outINV_ZoneRiscaldate
                    areaRif += ClGlobal.prog.IstanzaProprieta.Zone(zona.Id).SUtile
                    For i As Short = 0 To 11
                        Select Case singoloServizio
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                valore(i) += zona.outINV.risultatiH.QH_nd(i) * coeff_Um
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                If CalcoloOrario AndAlso zona.QwSpecificato Then
                                    valore(i) += zona.Qwnd_mensile(i) * coeff_Um * 3.6
                                Else
                                    valore(i) += zona.outINV.Qhw_2013 / 365 * DateTime.DaysInMonth(2010, i + 1) * coeff_Um
                                End If
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                valore(i) += zona.outINV.risultatiC.QC_nd(i) * coeff_Um
                            Case 3I
                            Case 4I
                            Case 5I
                        End Select
                    Next i
                Next
                For i As Short = 0 To 11
                    ' A total area of zero gives zeros instead of a division by zero. Otherwise
                    ' each month is divided by the area, so for example 1200 over 100 gives 12.
                    If areaRif = 0 Then
                        valore(i) = 0
                    Else
                        valore(i) /= areaRif
                    End If
                Next




        End Select
    End Sub

#End Region

End Class
