' Turns each thermal-plant generator's monthly energy results into renewable and non-renewable
' primary energy and CO2, adds them into the plant's per-service totals, and builds a readable
' text trace of every step. Two helpers prepare the monthly electric figure: the first moves
' Qgn_in of electric generators into a side array and zeroes it, the second builds Qel from Qaux
' plus that saved value, so they must run in that order. The primary-energy function then weights
' Qos_POMPE, Qel and Qgn_in with factors and sums them into Qp. The CO2 routine walks every plant
' and generator, computes CO2 for each served service, adds it to the plant and writes the trace
' to a text output.
Imports TERMOLOG.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Computes one month of primary energy for one generator and one service, writes it into the
    ''' generator's output for that service, and adds it, scaled by fattoreProporzionamento, into
    ''' the plant's output. Example: generator Qel 200 with factor 0.5 adds 100 to the plant's Qel.
    ''' Plant totals only grow through +=, so they must start at zero, and calling this twice for
    ''' the same month and generator counts the contribution twice. Returns the text trace.
    ''' </summary>
    Private Function Epix5_Generazione_Primario_Generatori_CentraliTermiche_SingoloServizio(ByRef CT As cl_CentraleTermica,
                                                                                            ByRef gen_CALCOLO As clGeneratore_Calcolo_2013,
                                                                                            gen_XML As clGeneratoreBase_XML,
                                                                                            gen_DB As clGeneratore_DB,
                                                                                            nMese As Integer,
                                                                                            fattoreProporzionamento As Double,
                                                                                            singoloServizio As clDati.E_SINGOLO_SERVIZIO) As String

        ' Any runtime error skips to the next statement, so a failing step leaves its target
        ' unchanged and the method still returns whatever trace was built.
        On Error Resume Next

        Dim sb As New System.Text.StringBuilder

        Dim outGeneratore As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Dim outCT As cl_CentraleTermica_OUTPUT_PerServizio = Nothing

        ' Picks the generator and plant output objects of the requested service; every later read
        ' and write goes through these two references.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                outGeneratore = gen_CALCOLO.outH
                outCT = CT.outH
                ' The section header is written only when the plant serves more than this one
                ' service.
                If Not CT.Serve_SoloH Then sb.AppendLine("== H ==")
            Case clDati.E_SINGOLO_SERVIZIO.W
                outGeneratore = gen_CALCOLO.outW
                outCT = CT.outW
                If Not CT.Serve_SoloW Then sb.AppendLine("== W ==")
            Case clDati.E_SINGOLO_SERVIZIO.C
                outGeneratore = gen_CALCOLO.outC
                outCT = CT.outC
                If Not CT.Serve_SoloC Then sb.AppendLine("== C ==")
        End Select

        ' nMese is zero-based while MonthName expects 1 to 12, so month 0 prints as the first
        ' month name of the current culture.
        sb.Append("Mese: ") : sb.AppendLine(MonthName(nMese + 1))
        sb.Append("Qos: ") : sb.AppendLine(outGeneratore.Qos_POMPE(nMese))
        sb.Append("Qel: ") : sb.AppendLine(outGeneratore.Qel(nMese))

        sb.Append("Qgn_in: ") : sb.AppendLine(outGeneratore.Qgn_in(nMese))
        sb.Append("Qgn_out: ") : sb.AppendLine(outGeneratore.Qgn_out(nMese))

        sb.AppendLine(String.Empty)

        ' Only heat pumps of this category get primary energy for Qos_POMPE, using the project's
        ' ambient factors; for other categories the Qos primary values keep whatever they already
        ' held and still feed Qp below.
        If gen_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
            outGeneratore.Qos_POMPE_Primario_ren(nMese) = outGeneratore.Qos_POMPE(nMese) * progettoCorrente.fpren_Amb_Pompa_On
            outGeneratore.Qos_POMPE_Primario_nren(nMese) = outGeneratore.Qos_POMPE(nMese) * progettoCorrente.fpnren_Amb_Pompa_On
            sb.Append("fpren_Amb_On: ") : sb.AppendLine(progettoCorrente.fpren_Amb_Pompa_On)
            sb.Append("fpnren_Amb_On: ") : sb.AppendLine(progettoCorrente.fpnren_Amb_Pompa_On)
            sb.Append("Qos Primario nren: ") : sb.AppendLine(outGeneratore.Qos_POMPE_Primario_nren(nMese))
            sb.Append("Qos Primario ren: ") : sb.AppendLine(outGeneratore.Qos_POMPE_Primario_ren(nMese))
            sb.AppendLine(String.Empty)

            ' The raw Qos_POMPE is scaled into the plant as well as its primary split, so the
            ' plant keeps both.
            outCT.Qos_POMPE(nMese) += outGeneratore.Qos_POMPE(nMese) * fattoreProporzionamento
            outCT.Qos_POMPE_Primario_ren(nMese) += outGeneratore.Qos_POMPE_Primario_ren(nMese) * fattoreProporzionamento
            outCT.Qos_POMPE_Primario_nren(nMese) += outGeneratore.Qos_POMPE_Primario_nren(nMese) * fattoreProporzionamento
        End If


        ' Every category except Pompa_Elettrica converts Qel with the project's electricity
        ' factors; a Pompa_Elettrica keeps its existing Qel primary values.
        If gen_DB.Categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Pompa_Elettrica Then
            outGeneratore.Qel_Primario_ren(nMese) = outGeneratore.Qel(nMese) * progettoCorrente.fpren_EnEl_Off
            outGeneratore.Qel_Primario_nren(nMese) = outGeneratore.Qel(nMese) * progettoCorrente.fpnren_EnEl_Off
            sb.Append("fpren_EnEl_Off: ") : sb.AppendLine(progettoCorrente.fpren_EnEl_Off)
            sb.Append("fpnren_EnEl_Off: ") : sb.AppendLine(progettoCorrente.fpnren_EnEl_Off)
            sb.Append("Qel Primario nren: ") : sb.AppendLine(outGeneratore.Qel_Primario_nren(nMese))
            sb.Append("Qel Primario ren: ") : sb.AppendLine(outGeneratore.Qel_Primario_ren(nMese))
            sb.AppendLine(String.Empty)

            outCT.Qel(nMese) += outGeneratore.Qel(nMese) * fattoreProporzionamento
            outCT.Qel_Primario_ren(nMese) += outGeneratore.Qel_Primario_ren(nMese) * fattoreProporzionamento
            outCT.Qel_Primario_nren(nMese) += outGeneratore.Qel_Primario_nren(nMese) * fattoreProporzionamento

            ' Electric-energy generators also add their scaled Qel into a separate plant total, on
            ' top of the general Qel total above.
            If gen_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                outCT.Qel_GeneratoreElettrico(nMese) += outGeneratore.Qel(nMese) * fattoreProporzionamento
            End If
        End If

        ' PompaElettrica is read only for heat pumps, through a cast to clPompaDiCalore; for any
        ' other category it stays False.
        Dim PompaElettrica As Boolean = False
        If gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
            PompaElettrica = CType(gen_XML, clPompaDiCalore).PompaElettrica
        End If

        ' Fuel-side primary energy is skipped for electric heat pumps and electric-energy
        ' generators, whose energy is already counted through Qel. Both conditions are always
        ' evaluated because And does not short-circuit.
        If Not PompaElettrica And gen_DB.Categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then

            ' IIf evaluates both arrays before choosing, and the Object result is narrowed to
            ' Single. The thermal input Qgn_in_th is used only for condensing boilers referred to
            ' the lower heating value.
            Dim Qgn_in As Single = IIf(gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Caldaia_a_Condensazione_riferita_al_PCI, outGeneratore.Qgn_in_th(nMese), outGeneratore.Qgn_in(nMese))

            ' Qgn_in is weighted with the generator's own FPren and FPnren, not the project-wide
            ' factors used for Qel and Qos.
            outGeneratore.Qgn_in_Primario_ren(nMese) = CSng(Qgn_in * gen_CALCOLO.FPren)
            outGeneratore.Qgn_in_Primario_nren(nMese) = CSng(Qgn_in * gen_CALCOLO.FPnren)
            sb.Append("FPren: ") : sb.AppendLine(gen_CALCOLO.FPren)
            sb.Append("FPnren: ") : sb.AppendLine(gen_CALCOLO.FPnren)
            sb.Append("Qgn,in Primario nren: ") : sb.AppendLine(outGeneratore.Qgn_in_Primario_nren(nMese))
            sb.Append("Qgn,in Primario ren: ") : sb.AppendLine(outGeneratore.Qgn_in_Primario_ren(nMese))
            sb.AppendLine(String.Empty)

            outCT.Qgn_in_Primario_ren(nMese) += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
            outCT.Qgn_in_Primario_nren(nMese) += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento

            ' When the fuel is not in iCombustibili, the primary values above are already added to
            ' the plant, but no per-fuel total is updated.
            If iCombustibili.ContainsKey(gen_XML.Combustibile) Then
                Select Case iCombustibili(gen_XML.Combustibile).Categoria
                    Case clCombustibile.E_CATEGORIA.Biomassa_Solida
                        ' Qdel_i arrays are per month, while the Qp_i totals are single values
                        ' that keep growing across months and generators.
                        outCT.Qdel_i_BIOMASSA_SOLIDA(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_BIOMASSA_SOLIDA += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_BIOMASSA_SOLIDA += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        'Non viene riportato da normativa prevedere il consumo di elettricità per ogni singolo generatore, in quanto la metodologia di calcolo indicata dalla norma UNI PDR 2015 utilizza i seguenti dati energetici:
                        'o fopn = media pesata rispetto all'energia richiesta durante ogni mese dei precedenti valori per tutti i mesi):
                        'fpnren[mese] =  SOMMA( EPren) /  SOMMA ( EPnren )
                        'Di seguito da norma: "Media pesata dei fattori di conversione dell'energia elettrica. Se si utilizzano sistemi di produzione 
                        'dell'energia anche da fonte rinnovabile installati nello stesso edificio del sistema 
                        'impiantistico asservito alla climatizzazione invernale, il corrispettivo Open 
                        'Distribution of Energy da fonte rinnovabile prodotta in loco e non consumata, 
                        'viene considerato, compensando le rispettive quantità in kWh di energia da fonte 
                        'rinnovabile e non rinnovabile di segno opposto, in modo da assumere un 
                        'Consumo energetico netto. Se l'Open Distribution of Energy si riferisce ad impianti di 
                        'proprietà di soggetti terzi (impianti consortili o realizzati da terzi nella medesima 
                        'edificio o in siti limitrofi, appartenenti al condominio, unità immobilare), l'Energia 
                        'prodotta e non consumata viene computata, compensando le rispettive quantità in 
                        'kWh di energia da fonte rinnovabile e non rinnovabile di segno opposto, a credito 
                        'dell'impianto di climatizzazione, nella fase del bilancio finale annuale, in cui si 
                        'computano i segni delle fasi della giornata col sistema impiantistico in esercizio ed 
                        'altre per le quali l'Energia elettrica prodotta non viene utilizzata (scoperture 
                        'impiantistiche)"
                    Case clCombustibile.E_CATEGORIA.Gas_Naturale
                        ' Each fuel category follows the same pattern: delivered energy into its
                        ' monthly array, non-renewable and renewable primary energy into its
                        ' running totals.
                        outCT.Qdel_i_GAS_NATURALE(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_GAS_NATURALE += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_GAS_NATURALE += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
                    Case clCombustibile.E_CATEGORIA.Gasolio
                        outCT.Qdel_i_GASOLIO(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_GASOLIO += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_GASOLIO += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
                    Case clCombustibile.E_CATEGORIA.GPL
                        outCT.Qdel_i_GPL(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_GPL += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_GPL += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
                    Case clCombustibile.E_CATEGORIA.Olio_Combustibile
                        outCT.Qdel_i_OLIO_COMBUSTIBILE(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_OLIO_COMBUSTIBILE += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_OLIO_COMBUSTIBILE += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
                    Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                        outCT.Qdel_i_TELERISCALDAMENTO(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_TELERISCALDAMENTO += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_TELERISCALDAMENTO += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
                    Case clCombustibile.E_CATEGORIA.Carbone
                        outCT.Qdel_i_CARBONE(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_CARBONE += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_CARBONE += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
                    Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                        outCT.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
                    Case clCombustibile.E_CATEGORIA.Rifiuti_Solidi_Urbani
                        outCT.Qdel_i_RIFIUTI_SOLIDI_URBANI(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_RIFIUTI_SOLIDI_URBANI += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_RIFIUTI_SOLIDI_URBANI += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento

                    Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                        outCT.Qdel_i_TELERAFFRESCAMENTO(nMese) += Qgn_in * fattoreProporzionamento
                        outCT.Qp_i_nren_TELERAFFRESCAMENTO += outGeneratore.Qgn_in_Primario_nren(nMese) * fattoreProporzionamento
                        outCT.Qp_i_ren_TELERAFFRESCAMENTO += outGeneratore.Qgn_in_Primario_ren(nMese) * fattoreProporzionamento
                End Select
            End If
        End If

        ' Qp is the sum of three primary components; a component not set in this call keeps its
        ' earlier value. Example: Qgn_in ren 50, Qel ren 10, Qos ren 0 give Qp_ren 60.
        outGeneratore.Qp_ren(nMese) = outGeneratore.Qgn_in_Primario_ren(nMese) + outGeneratore.Qel_Primario_ren(nMese) + outGeneratore.Qos_POMPE_Primario_ren(nMese)
        outGeneratore.Qp_nren(nMese) = outGeneratore.Qgn_in_Primario_nren(nMese) + outGeneratore.Qel_Primario_nren(nMese) + outGeneratore.Qos_POMPE_Primario_nren(nMese)
        sb.Append("Qgn_in_Primario_ren: ") : sb.AppendLine(outGeneratore.Qgn_in_Primario_ren(nMese))
        sb.Append("Qel_Primario_ren: ") : sb.AppendLine(outGeneratore.Qel_Primario_ren(nMese))
        sb.Append("Qos_POMPE_Primario_ren: ") : sb.AppendLine(outGeneratore.Qos_POMPE_Primario_ren(nMese))
        sb.Append("Qp nren (Qgn_in Primario + Qel Primario + Qos Primario): ") : sb.AppendLine(outGeneratore.Qp_nren(nMese))

        sb.Append("Qgn_in_Primario_nren: ") : sb.AppendLine(outGeneratore.Qgn_in_Primario_nren(nMese))
        sb.Append("Qel_Primario_nren: ") : sb.AppendLine(outGeneratore.Qel_Primario_nren(nMese))
        sb.Append("Qos_POMPE_Primario_nren: ") : sb.AppendLine(outGeneratore.Qos_POMPE_Primario_nren(nMese))
        sb.Append("Qp ren (Qgn_in Primario + Qel Primario + Qos Primario): ") : sb.AppendLine(outGeneratore.Qp_ren(nMese))
        sb.AppendLine(String.Empty)

        ' Only the summed Qp is scaled into the plant here; its components were already scaled and
        ' added separately above.
        outCT.Qp_ren(nMese) += outGeneratore.Qp_ren(nMese) * fattoreProporzionamento
        outCT.Qp_nren(nMese) += outGeneratore.Qp_nren(nMese) * fattoreProporzionamento

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Builds the CO2 trace for every plant: for each generator, each service served by both plant
    ''' and generator is processed, then the plant CO2 totals per service are printed and the whole
    ''' text is written out.
    ''' </summary>
    Private Sub Epix5_Generazione_CO2_Generatori_CentraliTermiche()

        On Error Resume Next

        AggiornaStato("Calcolo CO2 generatori")

        Dim sb As New System.Text.StringBuilder

        For Each ct In CentraliTermiche
            sb.AppendLine("Centrale termica: " & ct.Nome & " - Servizio: " & ct.Servizio_Stringa)
            For Each gen_DB In ct.generatori_DB
                ' The three views of one generator are matched by GUID_XML and by database ID; the
                ' line below reads gen_XML without checking that a match was found.
                Dim gen_XML = ct.generatori_XML.FindByGUID_XML(gen_DB.GUID_XML)
                Dim gen_CALCOLO = ct.generatori_CALCOLO.FindBy_ID_DB(gen_DB.ID)
                sb.AppendLine("Nome generatore: " & gen_DB.NomeGeneratore &
                              " - Categoria: " & clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(gen_DB.Categoria, ct.Servizio) &
                              " - Combustibile: " & gen_XML.Combustibile)
                If ct.Serve_H AndAlso gen_XML.Serve_H Then sb.AppendLine(Epix5_Generazione_CO2_Generatori_CentraliTermiche_SingoloServizio(ct, gen_DB, gen_XML, gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.H))
                If ct.Serve_W AndAlso gen_XML.Serve_W Then sb.AppendLine(Epix5_Generazione_CO2_Generatori_CentraliTermiche_SingoloServizio(ct, gen_DB, gen_XML, gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.W))
                If ct.Serve_C AndAlso gen_XML.Serve_C Then sb.AppendLine(Epix5_Generazione_CO2_Generatori_CentraliTermiche_SingoloServizio(ct, gen_DB, gen_XML, gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.C))
            Next

            ' Plant CO2 is the plain sum of generator CO2, added without fattoreProporzionamento,
            ' unlike the primary-energy totals.
            sb.AppendLine("-Valori Centrale termica, come sommatoria generatori-")
            If ct.Serve_H Then sb.Append("CO2 H: ") : sb.AppendLine(ct.outH.CO2)
            If ct.Serve_W Then sb.Append("CO2 W: ") : sb.AppendLine(ct.outW.CO2)
            If ct.Serve_C Then sb.Append("CO2 C: ") : sb.AppendLine(ct.outC.CO2)

            sb.AppendLine(String.Empty)
        Next

        swrScriviTXT("CO2_Generatori_CentraliTermiche", sb.ToString)

        ' The builder is emptied and dropped once its text has been written.
        sb.Clear() : sb = Nothing

    End Sub

    ''' <summary>
    ''' Computes one generator's CO2 for one service from its seasonal primary energy and adds it to
    ''' the plant's CO2 for that service. Electric heat pumps and electric-energy generators get no
    ''' CO2 here and add nothing to the plant.
    ''' </summary>
    Private Function Epix5_Generazione_CO2_Generatori_CentraliTermiche_SingoloServizio(ByRef CT As cl_CentraleTermica,
                                                                           ByVal gen_DB As clGeneratore_DB,
                                                                           ByVal gen_XML As clGeneratoreBase_XML,
                                                                           ByRef gen_CALCOLO As clGeneratore_Calcolo_2013,
                                                                           ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As String

        On Error Resume Next

        Dim sb As New System.Text.StringBuilder

        Dim outGeneratore As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Dim outCT As cl_CentraleTermica_OUTPUT_PerServizio = Nothing

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                outGeneratore = gen_CALCOLO.outH
                outCT = CT.outH
                If Not CT.Serve_SoloH Then sb.AppendLine("== H ==")
            Case clDati.E_SINGOLO_SERVIZIO.W
                outGeneratore = gen_CALCOLO.outW
                outCT = CT.outW
                If Not CT.Serve_SoloW Then sb.AppendLine("== W ==")
            Case clDati.E_SINGOLO_SERVIZIO.C
                outGeneratore = gen_CALCOLO.outC
                outCT = CT.outC
                If Not CT.Serve_SoloC Then sb.AppendLine("== C ==")
        End Select


        Dim PompaElettrica As Boolean = False
        If gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
            PompaElettrica = CType(gen_XML, clPompaDiCalore).PompaElettrica
        End If

        If Not PompaElettrica And gen_DB.Categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then

            ' fem starts from the fuel's value found through iCombustibili.
            Dim fem As Double = cl11300.Recupera_FEM_Combustibile(gen_XML.Combustibile, iCombustibili)

            ' For Pompa_Elettrica generators a non-zero project kem replaces the fuel's fem; a kem
            ' of zero keeps the fuel value.
            If gen_DB.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Pompa_Elettrica Then
                If progettoCorrente.kem <> 0 Then fem = progettoCorrente.kem
            End If

            ' The stored and printed fem is the value before the division below, so it differs
            ' from the factor actually used for CO2.
            outGeneratore.fem = fem

            sb.Append("fem: ") : sb.AppendLine(outGeneratore.fem)
            sb.AppendLine(String.Empty)

            sb.Append("Qgn_in_Primario_Stagionale_nren [MJ]: ") : sb.AppendLine(outGeneratore.Qgn_in_Primario_Stagionale_nren)
            ' When the fuel key is missing, CO2 is not recomputed and its current value is still
            ' added to the plant total.
            If iCombustibili.ContainsKey(gen_XML.Combustibile) Then
            ' The compound division divides fem by the sum of both factors. Example: fem 0.6 with
            ' factors 1.0 and 0.2 becomes 0.5.
            fem /= clCombustibile.FattoreConversione_per_Categoria(progettoCorrente, iCombustibili(gen_XML.Combustibile).Categoria, False) +
                   clCombustibile.FattoreConversione_per_Categoria(progettoCorrente, iCombustibili(gen_XML.Combustibile).Categoria, True)

            ' Seasonal non-renewable and renewable primary energy are summed and divided by 3.6
            ' before applying fem. Example: 360 + 0 gives 100, and fem 0.5 gives CO2 50.
            outGeneratore.CO2 = fem * ((outGeneratore.Qgn_in_Primario_Stagionale_nren + outGeneratore.Qgn_in_Primario_Stagionale_ren) / 3.6)
            End If
            sb.Append("Qgn_in_Primario_Stagionale_ren [MJ]: ") : sb.AppendLine(outGeneratore.Qgn_in_Primario_Stagionale_ren)
            sb.Append("CO2: ") : sb.AppendLine(outGeneratore.CO2)
            sb.AppendLine(String.Empty)

            outCT.CO2 += outGeneratore.CO2
        End If

        Return sb.ToString

    End Function

    ''' <summary>
    ''' For generators flagged as electric, moves the month's Qgn_in into
    ''' Qgn_in_PompaElettrica_o_GeneratoreElettrico and zeroes Qgn_in. A second call for the same
    ''' month would copy the zero and lose the saved value; non-electric generators are left
    ''' untouched.
    ''' </summary>
    Private Function Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese As Integer, ByRef out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio, gen_XML As clGeneratoreBase_XML) As String

        On Error Resume Next

        Dim sb As New System.Text.StringBuilder

        If gen_XML.GeneratoreElettrico_o_PompaElettrica Then
            sb.AppendLine("Il generatore è elettrico (o pompa elettrica o generatore elettrico).")

            out.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese) = out.Qgn_in(nMese)
            out.Qgn_in(nMese) = 0

            sb.AppendLine("Il valore di Qgn_in lo tengo da parte in Qgn_in_PompaElettrica_o_GeneratoreElettrico perchè necessario per calcolo Qos e negli output.")
            sb.AppendLine("IMPORTANTE! annullo Qgn,in perchè già considerato come fabbisogno elettrico.")
            sb.AppendLine(String.Empty)
        End If

        Return sb.ToString

    End Function
    ''' <summary>
    ''' Sets the month's Qel. Example: electric generator with Qaux 5 and saved Qgn_in 120 gives Qel
    ''' 125; any other generator gets Qel equal to Qaux. It must run after the Qgn_in move above, or
    ''' the saved value it reads is not yet filled.
    ''' </summary>
    Private Function Epix5_genCALCOLO_Qel(nMese As Integer, ByRef out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio, gen_XML As clGeneratoreBase_XML) As String

        On Error Resume Next

        Dim sb As New System.Text.StringBuilder
        sb.Append("Qaux:") : sb.AppendLine(out.Qaux(nMese))

        If gen_XML.GeneratoreElettrico_o_PompaElettrica Then
            'Qel (in [kWh]) = Qaux + Qgn,in
            out.Qel(nMese) = out.Qaux(nMese) + out.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese)
            sb.Append("Qgn_in elettrico:") : sb.AppendLine(out.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese))
            sb.AppendLine("Qel = Qaux + Qgn_in perchè generatore elettrico")
        Else
            'Qel (in [kWh]) = Qaux
            out.Qel(nMese) = out.Qaux(nMese)
            sb.AppendLine("Qel = Qaux")
        End If

        sb.AppendLine(String.Empty)

        Return sb.ToString

    End Function

End Class
