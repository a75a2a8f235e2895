' Writes, for each thermal plant, a plain-text trace of its generators' month-by-month primary
' energy and, when AbilitaTXT is set, the plant's monthly and seasonal totals, then hands that
' text to swrScriviTXT under a name built from the plant name. One StringBuilder is shared across
' the plant loop and cleared after each plant, so each output holds only that plant's text. For
' each generator the database record (generatori_DB) is the driver; the matching XML description
' and calculation record are looked up from it, and the proportioning factor comes from the plant
' GUID. Month filtering and service filtering (H, W, C) decide which of the single-service text
' blocks are produced. The totals section only reads the plant's outH, outW and outC results, so
' it prints whatever they hold when this method runs.
Imports Termolog.Archivi
Imports Termolog.Archivi.clDati
Imports System.Text

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "METODI DI CALCOLO STEP5"

    ''' <summary>
    ''' Runs once per call over every element of CentraliTermiche; nothing is returned, and the only
    ''' outputs are the status update and the text handed to swrScriviTXT.
    ''' </summary>
    Private Sub Epix5_Generazione_Sommatorie_Generatori_CentraliTermiche()
        ' With this setting any runtime error skips only the failing statement and execution
        ' resumes at the next one, so a bad plant or generator does not stop the loops and the
        ' text for the remaining items is still built and written.
        On Error Resume Next

        ' Reports progress before the loops start, so the status is shown even when
        ' CentraliTermiche is empty and nothing gets written.
        AggiornaStato(My.Resources.Calcolo_sommatorie_generatori_)

        ' Created once and reused for every plant; it is cleared after each write, so text never
        ' carries over from one plant to the next.
        Dim sb As New Text.StringBuilder()
        ' Each iteration produces exactly one call to swrScriviTXT, named
        ' "Generazione_Sommatorie_Generatori_" plus the plant name.
        For Each c In CentraliTermiche
            sb.AppendLine("Centrale termica: " & c.Nome & " - Servizio: " & c.Servizio_Stringa)
            ' The four project-level factors do not depend on the plant, so the same values are
            ' repeated at the top of every plant's text. Each Append/AppendLine pair writes a
            ' label and its value on one line.
            sb.Append("fpren_Amb_Pompa_On: ") : sb.AppendLine(progettoCorrente.fpren_Amb_Pompa_On)
            sb.Append("fpnren_Amb_Pompa_On: ") : sb.AppendLine(progettoCorrente.fpnren_Amb_Pompa_On)
            sb.Append("fpren_EnEl_Off: ") : sb.AppendLine(progettoCorrente.fpren_EnEl_Off)
            sb.Append("fpnren_EnEl_Off: ") : sb.AppendLine(progettoCorrente.fpnren_EnEl_Off)
            sb.AppendLine(String.Empty)
            ' The database list drives the loop; a generator that exists only in the XML or
            ' calculation lists is never reported here.
            For Each g_DB In c.generatori_DB
                ' Matches the XML description through the GUID stored on the database record; its
                ' Serve_H, Serve_W and Serve_C flags filter the services below.
                Dim g_XML = c.generatori_XML.FindByGUID_XML(g_DB.GUID_XML)
                ' Matches the calculation record through the database ID; its FPren and FPnren are
                ' printed in the generator header.
                Dim g_Calc = c.generatori_CALCOLO.FindBy_ID_DB(g_DB.ID)
                ' Depends only on the plant GUID, so every generator of the same plant gets the
                ' same factor even though it is fetched inside the generator loop.
                Dim fattDiProp = FattoriDiProporzionamento(c.GUID)
                ' The category text is converted with the plant's service as a second argument, so
                ' the same category value can print differently for plants serving different
                ' services.
                sb.AppendLine("Generatore: " & g_DB.NomeGeneratore & " - Categoria: " & clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(g_DB.Categoria, c.Servizio))
                ' Shows the renewable and non-renewable factors of this generator's calculation
                ' record, converted with CStr.
                sb.AppendLine("FPren: " & CStr(g_Calc.FPren) & " - FPnren: " & CStr(g_Calc.FPnren))
                sb.Append("FattoreDiProporzionamento: ") : sb.AppendLine(fattDiProp)
                sb.AppendLine(String.Empty)
                ' idMese is zero-based (0 to 11) and is passed unchanged to the single-service
                ' text builder.
                For idMese = 0 To 11
                    Dim skip = False
                    ' For a heating-only plant, months the project does not mark as heated are
                    ' skipped; for example, if MeseRiscaldato(6) is False, index 6 produces no
                    ' service text.
                    If c.Serve_SoloH Then skip = Not progettoCorrente.MeseRiscaldato(idMese)
                    ' Assigned after the heating test, so if a plant were flagged both
                    ' heating-only and cooling-only, the cooling calendar decides the skip.
                    If c.Serve_SoloC Then skip = Not progettoCorrente.MeseRaffrescato(idMese)
                    ' A plant with neither "only" flag keeps skip False and reports all twelve
                    ' months.
                    If skip = False Then
                        ' A service block appears only when both the plant and this generator
                        ' serve it; e.g. a plant serving H and W with a generator serving only H
                        ' gets just the H block for each month.
                        If c.Serve_H AndAlso g_XML.Serve_H Then
                            sb.AppendLine(Epix5_Generazione_Primario_Generatori_CentraliTermiche_SingoloServizio(
                                          c, g_Calc, g_XML, g_DB, idMese, fattDiProp, clDati.E_SINGOLO_SERVIZIO.H))
                        End If
                        ' Domestic hot water uses the same double test as heating, with no extra
                        ' month filter beyond the one above.
                        If c.Serve_W AndAlso g_XML.Serve_W Then
                            sb.AppendLine(Epix5_Generazione_Primario_Generatori_CentraliTermiche_SingoloServizio(
                                          c, g_Calc, g_XML, g_DB, idMese, fattDiProp, clDati.E_SINGOLO_SERVIZIO.W))
                        End If
                        ' Cooling follows the same pattern; the three blocks are appended in the
                        ' fixed order H, W, C.
                        If c.Serve_C AndAlso g_XML.Serve_C Then
                            sb.AppendLine(Epix5_Generazione_Primario_Generatori_CentraliTermiche_SingoloServizio(
                                  c, g_Calc, g_XML, g_DB, idMese, fattDiProp, clDati.E_SINGOLO_SERVIZIO.C))
                        End If
                    End If
                    ' Outside the skip test, so a skipped month still adds an empty line and every
                    ' generator section ends up with twelve separator lines.
                    sb.AppendLine(String.Empty)
                Next
                ' Separates one generator's section from the next.
                sb.AppendLine(String.Empty)
            Next
            ' Only the plant totals depend on AbilitaTXT; the header, the per-generator text and
            ' the call to swrScriviTXT run in both cases.
            If AbilitaTXT Then
                sb.Append("Sommatoria generatori per questa centrale termica: ") : sb.AppendLine(c.Nome)
                ' Uses the same month filter as the generator loop, so the totals list exactly the
                ' months for which generator text was produced.
                For idMese = 0 To 11
                    Dim skip = False
                    If c.Serve_SoloH Then skip = Not progettoCorrente.MeseRiscaldato(idMese)
                    If c.Serve_SoloC Then skip = Not progettoCorrente.MeseRaffrescato(idMese)
                    If skip = False Then
                        ' MonthName takes 1 to 12, hence idMese + 1; idMese 0 gives the first
                        ' month's name in the current culture.
                        sb.Append("Mese: ") : sb.AppendLine(MonthName(idMese + 1))
                        ' Each per-month value is read at index idMese from arrays on outH; W and
                        ' C below follow the same layout.
                        If c.Serve_H Then
                            ' The nine lines per service follow the same order: Qos, Qel, Qel
                            ' primary, Qgn,in primary and Qp, each split into non-renewable and
                            ' renewable where it applies.
                            sb.Append("Qos Primario nren H: ") : sb.AppendLine(c.outH.Qos_POMPE_Primario_nren(idMese))
                            sb.Append("Qos Primario ren H: ") : sb.AppendLine(c.outH.Qos_POMPE_Primario_ren(idMese))
                            sb.Append("Qel H: ") : sb.AppendLine(c.outH.Qel(idMese))
                            sb.Append("Qel Primario nren H: ") : sb.AppendLine(c.outH.Qel_Primario_nren(idMese))
                            sb.Append("Qel Primario ren H: ") : sb.AppendLine(c.outH.Qel_Primario_ren(idMese))
                            sb.Append("Qgn,in Primario nren H: ") : sb.AppendLine(c.outH.Qgn_in_Primario_nren(idMese))
                            sb.Append("Qgn,in Primario ren H: ") : sb.AppendLine(c.outH.Qgn_in_Primario_ren(idMese))
                            sb.Append("Qp Primario nren H: ") : sb.AppendLine(c.outH.Qp_nren(idMese))
                            sb.Append("Qp Primario ren H: ") : sb.AppendLine(c.outH.Qp_ren(idMese))
                            sb.AppendLine(String.Empty)
                        End If
                        If c.Serve_W Then
                            sb.Append("Qos Primario nren W: ") : sb.AppendLine(c.outW.Qos_POMPE_Primario_nren(idMese))
                            sb.Append("Qos Primario ren W: ") : sb.AppendLine(c.outW.Qos_POMPE_Primario_ren(idMese))
                            sb.Append("Qel W: ") : sb.AppendLine(c.outW.Qel(idMese))
                            sb.Append("Qel Primario nren W: ") : sb.AppendLine(c.outW.Qel_Primario_nren(idMese))
                            sb.Append("Qel Primario ren W: ") : sb.AppendLine(c.outW.Qel_Primario_ren(idMese))
                            sb.Append("Qgn,in Primario nren W: ") : sb.AppendLine(c.outW.Qgn_in_Primario_nren(idMese))
                            sb.Append("Qgn,in Primario ren W: ") : sb.AppendLine(c.outW.Qgn_in_Primario_ren(idMese))
                            sb.Append("Qp Primario nren W: ") : sb.AppendLine(c.outW.Qp_nren(idMese))
                            sb.Append("Qp Primario ren W: ") : sb.AppendLine(c.outW.Qp_ren(idMese))
                            sb.AppendLine(String.Empty)
                        End If
                        ' The cooling labels carry no service suffix, unlike H and W, but read the
                        ' same set of arrays from outC.
                        If c.Serve_C Then
                            sb.Append("Qos Primario nren: ") : sb.AppendLine(c.outC.Qos_POMPE_Primario_nren(idMese))
                            sb.Append("Qos Primario ren: ") : sb.AppendLine(c.outC.Qos_POMPE_Primario_ren(idMese))
                            sb.Append("Qel: ") : sb.AppendLine(c.outC.Qel(idMese))
                            sb.Append("Qel Primario nren: ") : sb.AppendLine(c.outC.Qel_Primario_nren(idMese))
                            sb.Append("Qel Primario ren: ") : sb.AppendLine(c.outC.Qel_Primario_ren(idMese))
                            sb.Append("Qgn,in Primario nren: ") : sb.AppendLine(c.outC.Qgn_in_Primario_nren(idMese))
                            sb.Append("Qgn,in Primario ren: ") : sb.AppendLine(c.outC.Qgn_in_Primario_ren(idMese))
                            sb.Append("Qp Primario nren: ") : sb.AppendLine(c.outC.Qp_nren(idMese))
                            sb.Append("Qp Primario ren: ") : sb.AppendLine(c.outC.Qp_ren(idMese))
                            sb.AppendLine(String.Empty)
                        End If
                    End If
                Next
                ' From here on the values are seasonal scalars, not per-month arrays, so they are
                ' printed once per service after the month loop.
                sb.AppendLine(String.Empty)
                ' Each service block lists delivered energy per energy carrier, then non-renewable
                ' and renewable primary energy for the same carriers.
                If c.Serve_H Then
                    ' The Qdel values read the "_Stagionale" properties, which this method only
                    ' prints; how they are built is outside this code.
                    sb.Append("Qdel_i_BIOMASSA SOLIDA H: ") : sb.AppendLine(c.outH.Qdel_i_BIOMASSA_SOLIDA_Stagionale)
                    sb.Append("Qdel_i_GAS_NATURALE H: ") : sb.AppendLine(c.outH.Qdel_i_GAS_NATURALE_Stagionale)
                    sb.Append("Qdel_i_GASOLIO H: ") : sb.AppendLine(c.outH.Qdel_i_GASOLIO_Stagionale)
                    sb.Append("Qdel_i_GPL H: ") : sb.AppendLine(c.outH.Qdel_i_GPL_Stagionale)
                    sb.Append("Qdel_i_OLIO_COMBUSTIBILE H: ") : sb.AppendLine(c.outH.Qdel_i_OLIO_COMBUSTIBILE_Stagionale)
                    sb.Append("Qdel_i_TELERISCALDAMENTO H: ") : sb.AppendLine(c.outH.Qdel_i_TELERISCALDAMENTO_Stagionale)
                    sb.Append("Qdel_i_CARBONE H: ") : sb.AppendLine(c.outH.Qdel_i_CARBONE_Stagionale)
                    sb.Append("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA H: ") : sb.AppendLine(c.outH.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale)
                    sb.Append("Qdel_i_RIFIUTI_SOLIDI_URBANI H: ") : sb.AppendLine(c.outH.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale)
                    sb.Append("Qdel_i_TELERAFFRESCAMENTO H: ") : sb.AppendLine(c.outH.Qdel_i_TELERAFFRESCAMENTO_Stagionale)
                    ' The primary-energy lines alternate non-renewable then renewable for each
                    ' carrier, in the same carrier order as the Qdel lines above.
                    sb.Append("Qp_i_nren_BIOMASSA SOLIDA H: ") : sb.AppendLine(c.outH.Qp_i_nren_BIOMASSA_SOLIDA)
                    sb.Append("Qp_i_ren_BIOMASSA SOLIDA H: ") : sb.AppendLine(c.outH.Qp_i_ren_BIOMASSA_SOLIDA)
                    sb.Append("Qp_i_nren_GAS_NATURALE H: ") : sb.AppendLine(c.outH.Qp_i_nren_GAS_NATURALE)
                    sb.Append("Qp_i_ren_GAS_NATURALE H: ") : sb.AppendLine(c.outH.Qp_i_ren_GAS_NATURALE)
                    sb.Append("Qp_i_nren_GASOLIO H: ") : sb.AppendLine(c.outH.Qp_i_nren_GASOLIO)
                    sb.Append("Qp_i_ren_GASOLIO H: ") : sb.AppendLine(c.outH.Qp_i_ren_GASOLIO)
                    sb.Append("Qp_i_nren_GPL H: ") : sb.AppendLine(c.outH.Qp_i_nren_GPL)
                    sb.Append("Qp_i_ren_GPL H: ") : sb.AppendLine(c.outH.Qp_i_ren_GPL)
                    sb.Append("Qp_i_nren_OLIO_COMBUSTIBILE H: ") : sb.AppendLine(c.outH.Qp_i_nren_OLIO_COMBUSTIBILE)
                    sb.Append("Qp_i_ren_OLIO_COMBUSTIBILE H: ") : sb.AppendLine(c.outH.Qp_i_ren_OLIO_COMBUSTIBILE)
                    sb.Append("Qp_i_nren_TELERISCALDAMENTO H: ") : sb.AppendLine(c.outH.Qp_i_nren_TELERISCALDAMENTO)
                    sb.Append("Qp_i_ren_TELERISCALDAMENTO H: ") : sb.AppendLine(c.outH.Qp_i_ren_TELERISCALDAMENTO)
                    sb.Append("Qp_i_nren_CARBONE H: ") : sb.AppendLine(c.outH.Qp_i_nren_CARBONE)
                    sb.Append("Qp_i_ren_CARBONE H: ") : sb.AppendLine(c.outH.Qp_i_ren_CARBONE)
                    sb.Append("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA H: ") : sb.AppendLine(c.outH.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA)
                    sb.Append("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA H: ") : sb.AppendLine(c.outH.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA)
                    sb.Append("Qp_i_nren_RIFIUTI_SOLIDI_URBANI H: ") : sb.AppendLine(c.outH.Qp_i_nren_RIFIUTI_SOLIDI_URBANI)
                    sb.Append("Qp_i_ren_RIFIUTI_SOLIDI_URBANI H: ") : sb.AppendLine(c.outH.Qp_i_ren_RIFIUTI_SOLIDI_URBANI)
                    sb.Append("Qp_i_nren_TELERAFFRESCAMENTO H: ") : sb.AppendLine(c.outH.Qp_i_nren_TELERAFFRESCAMENTO)
                    sb.Append("Qp_i_ren_TELERAFFRESCAMENTO H: ") : sb.AppendLine(c.outH.Qp_i_ren_TELERAFFRESCAMENTO)
                    sb.AppendLine(String.Empty)
                End If
                ' Same carrier list and order as the heating block, read from outW.
                If c.Serve_W Then
                    sb.Append("Qdel_i_BIOMASSA SOLIDA W: ") : sb.AppendLine(c.outW.Qdel_i_BIOMASSA_SOLIDA_Stagionale)
                    sb.Append("Qdel_i_GAS_NATURALE W: ") : sb.AppendLine(c.outW.Qdel_i_GAS_NATURALE_Stagionale)
                    sb.Append("Qdel_i_GASOLIO W: ") : sb.AppendLine(c.outW.Qdel_i_GASOLIO_Stagionale)
                    sb.Append("Qdel_i_GPL W: ") : sb.AppendLine(c.outW.Qdel_i_GPL_Stagionale)
                    sb.Append("Qdel_i_OLIO_COMBUSTIBILE W: ") : sb.AppendLine(c.outW.Qdel_i_OLIO_COMBUSTIBILE_Stagionale)
                    sb.Append("Qdel_i_TELERISCALDAMENTO W: ") : sb.AppendLine(c.outW.Qdel_i_TELERISCALDAMENTO_Stagionale)
                    sb.Append("Qdel_i_CARBONE W: ") : sb.AppendLine(c.outW.Qdel_i_CARBONE_Stagionale)
                    sb.Append("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA W: ") : sb.AppendLine(c.outW.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale)
                    sb.Append("Qdel_i_RIFIUTI_SOLIDI_URBANI W: ") : sb.AppendLine(c.outW.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale)
                    sb.Append("Qdel_i_TELERAFFRESCAMENTO W: ") : sb.AppendLine(c.outW.Qdel_i_TELERAFFRESCAMENTO_Stagionale)
                    sb.Append("Qp_i_nren_BIOMASSA SOLIDA W: ") : sb.AppendLine(c.outW.Qp_i_nren_BIOMASSA_SOLIDA)
                    sb.Append("Qp_i_ren_BIOMASSA SOLIDA W: ") : sb.AppendLine(c.outW.Qp_i_ren_BIOMASSA_SOLIDA)
                    sb.Append("Qp_i_nren_GAS_NATURALE W: ") : sb.AppendLine(c.outW.Qp_i_nren_GAS_NATURALE)
                    sb.Append("Qp_i_ren_GAS_NATURALE W: ") : sb.AppendLine(c.outW.Qp_i_ren_GAS_NATURALE)
                    sb.Append("Qp_i_nren_GASOLIO W: ") : sb.AppendLine(c.outW.Qp_i_nren_GASOLIO)
                    sb.Append("Qp_i_ren_GASOLIO W: ") : sb.AppendLine(c.outW.Qp_i_ren_GASOLIO)
                    sb.Append("Qp_i_nren_GPL W: ") : sb.AppendLine(c.outW.Qp_i_nren_GPL)
                    sb.Append("Qp_i_ren_GPL W: ") : sb.AppendLine(c.outW.Qp_i_ren_GPL)
                    sb.Append("Qp_i_nren_OLIO_COMBUSTIBILE W: ") : sb.AppendLine(c.outW.Qp_i_nren_OLIO_COMBUSTIBILE)
                    sb.Append("Qp_i_ren_OLIO_COMBUSTIBILE W: ") : sb.AppendLine(c.outW.Qp_i_ren_OLIO_COMBUSTIBILE)
                    sb.Append("Qp_i_nren_TELERISCALDAMENTO W: ") : sb.AppendLine(c.outW.Qp_i_nren_TELERISCALDAMENTO)
                    sb.Append("Qp_i_ren_TELERISCALDAMENTO W: ") : sb.AppendLine(c.outW.Qp_i_ren_TELERISCALDAMENTO)
                    sb.Append("Qp_i_nren_CARBONE W: ") : sb.AppendLine(c.outW.Qp_i_nren_CARBONE)
                    sb.Append("Qp_i_ren_CARBONE W: ") : sb.AppendLine(c.outW.Qp_i_ren_CARBONE)
                    sb.Append("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA W: ") : sb.AppendLine(c.outW.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA)
                    sb.Append("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA W: ") : sb.AppendLine(c.outW.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA)
                    sb.Append("Qp_i_nren_RIFIUTI_SOLIDI_URBANI W: ") : sb.AppendLine(c.outW.Qp_i_nren_RIFIUTI_SOLIDI_URBANI)
                    sb.Append("Qp_i_ren_RIFIUTI_SOLIDI_URBANI W: ") : sb.AppendLine(c.outW.Qp_i_ren_RIFIUTI_SOLIDI_URBANI)
                    sb.Append("Qp_i_nren_TELERAFFRESCAMENTO W: ") : sb.AppendLine(c.outW.Qp_i_nren_TELERAFFRESCAMENTO)
                    sb.Append("Qp_i_ren_TELERAFFRESCAMENTO W: ") : sb.AppendLine(c.outW.Qp_i_ren_TELERAFFRESCAMENTO)
                    sb.AppendLine(String.Empty)
                End If
                ' Same carrier list as H and W, read from outC; the solid-biomass labels here use
                ' an underscore instead of a space.
                If c.Serve_C Then
                    sb.Append("Qdel_i_BIOMASSA SOLIDA: ") : sb.AppendLine(c.outC.Qdel_i_BIOMASSA_SOLIDA_Stagionale)
                    sb.Append("Qdel_i_GAS_NATURALE: ") : sb.AppendLine(c.outC.Qdel_i_GAS_NATURALE_Stagionale)
                    sb.Append("Qdel_i_GASOLIO: ") : sb.AppendLine(c.outC.Qdel_i_GASOLIO_Stagionale)
                    sb.Append("Qdel_i_GPL: ") : sb.AppendLine(c.outC.Qdel_i_GPL_Stagionale)
                    sb.Append("Qdel_i_OLIO_COMBUSTIBILE: ") : sb.AppendLine(c.outC.Qdel_i_OLIO_COMBUSTIBILE_Stagionale)
                    sb.Append("Qdel_i_TELERISCALDAMENTO: ") : sb.AppendLine(c.outC.Qdel_i_TELERISCALDAMENTO_Stagionale)
                    sb.Append("Qdel_i_CARBONE: ") : sb.AppendLine(c.outC.Qdel_i_CARBONE_Stagionale)
                    sb.Append("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA: ") : sb.AppendLine(c.outC.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale)
                    sb.Append("Qdel_i_RIFIUTI_SOLIDI_URBANI: ") : sb.AppendLine(c.outC.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale)
                    sb.Append("Qdel_i_TELERAFFRESCAMENTO: ") : sb.AppendLine(c.outC.Qdel_i_TELERAFFRESCAMENTO_Stagionale)
                    sb.Append("Qp_i_nren_BIOMASSA_SOLIDA: ") : sb.AppendLine(c.outC.Qp_i_nren_BIOMASSA_SOLIDA)
                    sb.Append("Qp_i_ren_BIOMASSA_SOLIDA: ") : sb.AppendLine(c.outC.Qp_i_ren_BIOMASSA_SOLIDA)
                    sb.Append("Qp_i_nren_GAS_NATURALE: ") : sb.AppendLine(c.outC.Qp_i_nren_GAS_NATURALE)
                    sb.Append("Qp_i_ren_GAS_NATURALE: ") : sb.AppendLine(c.outC.Qp_i_ren_GAS_NATURALE)
                    sb.Append("Qp_i_nren_GASOLIO: ") : sb.AppendLine(c.outC.Qp_i_nren_GASOLIO)
                    sb.Append("Qp_i_ren_GASOLIO: ") : sb.AppendLine(c.outC.Qp_i_ren_GASOLIO)
                    sb.Append("Qp_i_nren_GPL: ") : sb.AppendLine(c.outC.Qp_i_nren_GPL)
                    sb.Append("Qp_i_ren_GPL: ") : sb.AppendLine(c.outC.Qp_i_ren_GPL)
                    sb.Append("Qp_i_nren_OLIO_COMBUSTIBILE: ") : sb.AppendLine(c.outC.Qp_i_nren_OLIO_COMBUSTIBILE)
                    sb.Append("Qp_i_ren_OLIO_COMBUSTIBILE: ") : sb.AppendLine(c.outC.Qp_i_ren_OLIO_COMBUSTIBILE)
                    sb.Append("Qp_i_nren_TELERISCALDAMENTO: ") : sb.AppendLine(c.outC.Qp_i_nren_TELERISCALDAMENTO)
                    sb.Append("Qp_i_ren_TELERISCALDAMENTO: ") : sb.AppendLine(c.outC.Qp_i_ren_TELERISCALDAMENTO)
                    sb.Append("Qp_i_nren_CARBONE: ") : sb.AppendLine(c.outC.Qp_i_nren_CARBONE)
                    sb.Append("Qp_i_ren_CARBONE: ") : sb.AppendLine(c.outC.Qp_i_ren_CARBONE)
                    sb.Append("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA: ") : sb.AppendLine(c.outC.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA)
                    sb.Append("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA: ") : sb.AppendLine(c.outC.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA)
                    sb.Append("Qp_i_nren_RIFIUTI_SOLIDI_URBANI: ") : sb.AppendLine(c.outC.Qp_i_nren_RIFIUTI_SOLIDI_URBANI)
                    sb.Append("Qp_i_ren_RIFIUTI_SOLIDI_URBANI: ") : sb.AppendLine(c.outC.Qp_i_ren_RIFIUTI_SOLIDI_URBANI)
                    sb.Append("Qp_i_nren_TELERAFFRESCAMENTO: ") : sb.AppendLine(c.outC.Qp_i_nren_TELERAFFRESCAMENTO)
                    sb.Append("Qp_i_ren_TELERAFFRESCAMENTO: ") : sb.AppendLine(c.outC.Qp_i_ren_TELERAFFRESCAMENTO)
                    sb.AppendLine(String.Empty)
                End If
            End If
            ' The name varies only by plant name, so two plants with the same Nome are passed the
            ' same name.
            swrScriviTXT("Generazione_Sommatorie_Generatori_" & c.Nome, sb.ToString)
            ' Must follow the write and stay inside the plant loop, otherwise the next plant's
            ' text would be appended after this one's.
            sb.Clear()
        Next
        ' Drops the builder reference once every plant has been processed.
        sb = Nothing
    End Sub

#End Region

End Class
