' Splits each generator's monthly energy figures between the H and W services for every HW plant
' that does not use W production priority, and writes a plain-text trace of the split for each
' plant. For each month, the plant's H and W factors in outHW_SenzaPriorita are applied to the
' generator's output, boiler losses, input (electric or not), auxiliary and storage-auxiliary
' energies. The generator's XML service decides the split: an HW generator shares the value by the
' factors, and an H-only or W-only generator puts it all on one side. Values are overwritten in
' place in outH and outW, and the factor arrays are only read here, never computed.
#Region "Imports"

Imports System.Text
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.cl_CentraleTermica

#End Region 'Imports

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Methods"

    ''' <summary>
    ''' Each quantity follows the same pattern: take a combined total, then write back an H part and
    ''' a W part. Because the results replace the inputs, a second call on the same data would split
    ''' already-split values again. Every block's guard tests only the H slot, so a month whose H
    ''' value is zero keeps its W value untouched.
    ''' </summary>
    Private Sub Epix5_CentraliTermiche_HW_ProduzioneSenzaPriorita_W_Fattori_Separazione_H_W()

        ' With On Error Resume Next, a runtime error skips only the failing statement and
        ' execution goes on with the next one, so no exception ever leaves this method.
        On Error Resume Next

        ' One builder is shared by all plants. It is cleared after each file is written, so each
        ' file holds the trace of a single plant.
        Dim sb_CalcoloCentraleTermica As StringBuilder = New StringBuilder
        Dim gen_db As Archivi.clGeneratore_DB
        Dim gen_xml As Archivi.clGeneratoreBase_XML
        Dim accumulo As Archivi.cl_Accumulo
        ' Reused as the scratch combined H+W total for every quantity below, not only for Qgn_out.
        Dim qgn_out As Double          'fabbisogno primario generatore
        ' Holds the combined Qaux_GS total, kept apart because fattoreH and fattoreW may be zeroed
        ' before it is split.
        Dim postQgn_out As Double

        For Each CentraleTermica In Me.CentraliTermiche

            ' Only HW plants without the instantaneous-W priority case are processed; every other
            ' plant is skipped and gets no file.
            If CentraleTermica.Servizio = E_SERVIZIO_Centrale_Termica.HW And
                    Not CentraleTermica.CasoHW_ConPriorita_ProduzioneIstantaneaW Then

                sb_CalcoloCentraleTermica.AppendLine("Centrale termica: " & CentraleTermica.Nome & " - Servizio: " & CentraleTermica.Servizio_Stringa)
                sb_CalcoloCentraleTermica.AppendLine(String.Empty)


                ' k indexes the 0-based monthly arrays, while MonthName expects 1 to 12, hence k +
                ' 1.
                For k As Integer = 0 To 11 'mesi


                    sb_CalcoloCentraleTermica.Append("Mese: ")
                    sb_CalcoloCentraleTermica.AppendLine(MonthName(k + 1))

                    sb_CalcoloCentraleTermica.Append("fattore H: ")
                    ' The monthly factors are logged once per month, before the generators that
                    ' use them.
                    sb_CalcoloCentraleTermica.AppendLine(CentraleTermica.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(k))

                    sb_CalcoloCentraleTermica.Append("fattore W: ")
                    sb_CalcoloCentraleTermica.AppendLine(CentraleTermica.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(k))

                    sb_CalcoloCentraleTermica.AppendLine(String.Empty)


                    ' Every calculation generator of the plant is processed in every month, so all
                    ' twelve months of all generators are rewritten.
                    For Each genCalcolo As Archivi.clGeneratore_Calcolo_2013 In CentraleTermica.generatori_CALCOLO

                        ' The DB record is found by ID_DB and then used to find the XML record by
                        ' its GUID_XML. The DB record supplies name, category and priority; the
                        ' XML record supplies service, electric flag and storage GUID.
                        gen_db = CentraleTermica.generatori_DB.FindById(genCalcolo.ID_DB)
                        gen_xml = CentraleTermica.generatori_XML.FindByGUID_XML(gen_db.GUID_XML)

                        sb_CalcoloCentraleTermica.Append("Nome generatore: " & gen_db.NomeGeneratore & " - Categoria: " & clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(gen_db.Categoria, CentraleTermica.Servizio) & " - Priorità: " & gen_db.Priorita)

                        ' These are reset for each generator and used only in the Qaux_GS block,
                        ' where the storage service may zero one of them.
                        Dim fattoreH As Double = 0
                        Dim fattoreW As Double = 0


#Region "multisourceX-1"

                        ' Only the H slot is taken as the combined output; the W slot is
                        ' overwritten, not added. Example: outH 1000 with factors 0.7 and 0.3
                        ' gives H 700 and W 300 for an HW generator.
                        If genCalcolo.outH.Qgn_out(k) > 0 Then

                            qgn_out = genCalcolo.outH.Qgn_out(k)

                            sb_CalcoloCentraleTermica.Append("H + W Qgn out: ")
                            sb_CalcoloCentraleTermica.AppendLine(qgn_out)

                            ' The split follows the generator's own service, not the plant's. A
                            ' generator with any other service value leaves both slots as they
                            ' were.
                            Select Case gen_xml.Servizio
                                Case E_SERVIZIO_Centrale_Termica.HW
                                    genCalcolo.outH.Qgn_out(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(k)
                                    genCalcolo.outW.Qgn_out(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(k)
                                Case E_SERVIZIO_Centrale_Termica.H
                                    genCalcolo.outH.Qgn_out(k) = qgn_out
                                    genCalcolo.outW.Qgn_out(k) = 0
                                Case E_SERVIZIO_Centrale_Termica.W
                                    genCalcolo.outH.Qgn_out(k) = 0
                                    genCalcolo.outW.Qgn_out(k) = qgn_out
                            End Select

                            ' Stores the generator's share of the plant's W output. For example, W
                            ' 300 against a plant total of 600 gives 0.5. It is skipped when the
                            ' plant total is zero, which avoids dividing by zero.
                            If CentraleTermica.outW.Qgn_out(k) > 0 Then genCalcolo.outW.Percentuale_Qgn_out(k) = genCalcolo.outW.Qgn_out(k) / CentraleTermica.outW.Qgn_out(k)

                            sb_CalcoloCentraleTermica.Append("H Qgn out: ")
                            sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outH.Qgn_out(k))

                            sb_CalcoloCentraleTermica.Append("W Qgn out: ")
                            sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outW.Qgn_out(k))

                            sb_CalcoloCentraleTermica.AppendLine(String.Empty)

                        End If

                        ' Boiler losses are redistributed only for these two generator categories.
                        ' For any other category, Qos_POMPE is left as it was.
                        If gen_db.Categoria = E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Or
                        gen_db.Categoria = E_CATEGORIA_GENERATORE.CALDAIA_TRADIEVLARIX Then

                            '15.05.2020
                            'parzializzazione perdita pompa xml/db, qui pompa = caldaia
                            If genCalcolo.outH.Qos_POMPE(k) > 0 Then

                                ' Unlike Qgn_out, the total here is the sum of both slots, so any
                                ' W part already stored is folded in before the split.
                                qgn_out = genCalcolo.outH.Qos_POMPE(k) + genCalcolo.outW.Qos_POMPE(k)

                                sb_CalcoloCentraleTermica.Append("H + W Qos: ")
                                sb_CalcoloCentraleTermica.AppendLine(qgn_out)

                                Select Case gen_xml.Servizio
                                    Case E_SERVIZIO_Centrale_Termica.HW
                                        genCalcolo.outH.Qos_POMPE(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(k)
                                        genCalcolo.outW.Qos_POMPE(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(k)
                                    Case E_SERVIZIO_Centrale_Termica.H
                                        genCalcolo.outH.Qos_POMPE(k) = qgn_out
                                        genCalcolo.outW.Qos_POMPE(k) = 0
                                    Case E_SERVIZIO_Centrale_Termica.W
                                        genCalcolo.outH.Qos_POMPE(k) = 0
                                        genCalcolo.outW.Qos_POMPE(k) = qgn_out
                                End Select

                                sb_CalcoloCentraleTermica.Append("H Qos: ")
                                sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outH.Qos_POMPE(k))

                                sb_CalcoloCentraleTermica.Append("W Qos: ")
                                sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outW.Qos_POMPE(k))

                                sb_CalcoloCentraleTermica.AppendLine(String.Empty)

                            End If

                        End If

                        ' Electric generators and pumps split their electric input; all others
                        ' split Qgn_in instead. Exactly one of the two inputs is touched per
                        ' generator.
                        If gen_xml.GeneratoreElettrico_o_PompaElettrica Then

                            If genCalcolo.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k) > 0 Then

                                qgn_out = genCalcolo.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k) + genCalcolo.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k)

                                sb_CalcoloCentraleTermica.Append("H + W Qgn in elettrico: ")
                                sb_CalcoloCentraleTermica.AppendLine(qgn_out)

                                Select Case gen_xml.Servizio
                                    Case E_SERVIZIO_Centrale_Termica.HW
                                        genCalcolo.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(k)
                                        genCalcolo.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(k)
                                    Case E_SERVIZIO_Centrale_Termica.H
                                        genCalcolo.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k) = qgn_out
                                        genCalcolo.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k) = 0
                                    Case E_SERVIZIO_Centrale_Termica.W
                                        genCalcolo.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k) = 0
                                        genCalcolo.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k) = qgn_out
                                End Select

                                sb_CalcoloCentraleTermica.Append("H Qgn in elettrico: ")
                                sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k))

                                sb_CalcoloCentraleTermica.Append("W Qgn in elettrico: ")
                                sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(k))

                                sb_CalcoloCentraleTermica.AppendLine(String.Empty)

                            End If

                        Else

                            If genCalcolo.outH.Qgn_in(k) > 0 Then

                                ' As with Qgn_out, only the H slot is taken as the total and the W
                                ' slot is overwritten.
                                qgn_out = genCalcolo.outH.Qgn_in(k)

                                sb_CalcoloCentraleTermica.Append("H + W Qgn in: ")
                                sb_CalcoloCentraleTermica.AppendLine(qgn_out)

                                Select Case gen_xml.Servizio
                                    Case E_SERVIZIO_Centrale_Termica.HW
                                        genCalcolo.outH.Qgn_in(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(k)
                                        genCalcolo.outW.Qgn_in(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(k)
                                    Case E_SERVIZIO_Centrale_Termica.H
                                        genCalcolo.outH.Qgn_in(k) = qgn_out
                                        genCalcolo.outW.Qgn_in(k) = 0
                                    Case E_SERVIZIO_Centrale_Termica.W
                                        genCalcolo.outH.Qgn_in(k) = 0
                                        genCalcolo.outW.Qgn_in(k) = qgn_out
                                End Select

                                sb_CalcoloCentraleTermica.Append("H Qgn in: ")
                                sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outH.Qgn_in(k))

                                sb_CalcoloCentraleTermica.Append("W Qgn in: ")
                                sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outW.Qgn_in(k))

                                sb_CalcoloCentraleTermica.AppendLine(String.Empty)

                            End If

                        End If


                        If genCalcolo.outH.Qaux_gn(k) > 0 Then

                            ' Both slots are summed and then re-split by the same rule as the
                            ' other quantities.
                            qgn_out = genCalcolo.outH.Qaux_gn(k) + genCalcolo.outW.Qaux_gn(k)

                            sb_CalcoloCentraleTermica.Append("H + W Qaux_gn: ")
                            sb_CalcoloCentraleTermica.AppendLine(qgn_out)

                            Select Case gen_xml.Servizio
                                Case E_SERVIZIO_Centrale_Termica.HW
                                    genCalcolo.outH.Qaux_gn(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(k)
                                    genCalcolo.outW.Qaux_gn(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(k)
                                Case E_SERVIZIO_Centrale_Termica.H
                                    genCalcolo.outH.Qaux_gn(k) = qgn_out
                                    genCalcolo.outW.Qaux_gn(k) = 0
                                Case E_SERVIZIO_Centrale_Termica.W
                                    genCalcolo.outH.Qaux_gn(k) = 0
                                    genCalcolo.outW.Qaux_gn(k) = qgn_out
                            End Select

                            sb_CalcoloCentraleTermica.Append("H Qaux_gn: ")
                            sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outH.Qaux_gn(k))

                            sb_CalcoloCentraleTermica.Append("W Qaux_gn: ")
                            sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outW.Qaux_gn(k))

                            sb_CalcoloCentraleTermica.AppendLine(String.Empty)

                        End If


                        If genCalcolo.outH.Qaux_GU(k) > 0 Then

                            ' Both slots are summed, but only the H side receives a share.
                            qgn_out = genCalcolo.outH.Qaux_GU(k) + genCalcolo.outW.Qaux_GU(k)

                            sb_CalcoloCentraleTermica.Append("H + W Qaux_GU: ")
                            sb_CalcoloCentraleTermica.AppendLine(qgn_out)

                            'relazione art 80 - pag 20

                            Select Case gen_xml.Servizio
                                Case E_SERVIZIO_Centrale_Termica.HW
                                    ' Only the H share is kept, so of a total of 100 with factors
                                    ' 0.6 and 0.4, H gets 60 and the remaining 40 is not assigned
                                    ' to W.
                                    genCalcolo.outH.Qaux_GU(k) = qgn_out * CentraleTermica.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(k)
                                Case E_SERVIZIO_Centrale_Termica.H
                                    genCalcolo.outH.Qaux_GU(k) = qgn_out
                                Case E_SERVIZIO_Centrale_Termica.W
                                    genCalcolo.outH.Qaux_GU(k) = 0
                            End Select

                            ' W is always set to zero here, whatever the generator's service. A
                            ' W-only generator therefore ends with both slots at zero.
                            genCalcolo.outW.Qaux_GU(k) = qgn_out * 0

                            sb_CalcoloCentraleTermica.Append("H Qaux_GU: ")
                            sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outH.Qaux_GU(k))

                            sb_CalcoloCentraleTermica.Append("W Qaux_GU: ")
                            sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outW.Qaux_GU(k))

                            sb_CalcoloCentraleTermica.AppendLine(String.Empty)

                        End If

#End Region 'multisourceX-1

#Region "multisourceX-1-PERFEZIONA"

                        ' Storage auxiliary energy is redistributed only when the generator's XML
                        ' names a storage that exists in Edificio.Accumuli. Otherwise both slots
                        ' keep their values and only the combined line is logged.
                        If genCalcolo.outH.Qaux_GS(k) > 0 Then

                            sb_CalcoloCentraleTermica.Append("H + W Qaux_GS: ")
                            sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outH.Qaux_GS(k))

                            accumulo = Edificio.Accumuli.Find(gen_xml.GUID_ACCUMULO_2013)

                            If accumulo IsNot Nothing Then

                                fattoreH = CentraleTermica.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(k)
                                fattoreW = CentraleTermica.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(k)

                                postQgn_out = genCalcolo.outH.Qaux_GS(k) + genCalcolo.outW.Qaux_GS(k)

                                ' A storage serving only H zeroes the W factor, and one serving
                                ' only W zeroes the H factor. The zeroed share is dropped, not
                                ' moved to the other side.
                                Select Case accumulo.Servizio

                                    Case E_SERVIZIO_Centrale_Termica.H
                                        fattoreW = 0
                                    Case E_SERVIZIO_Centrale_Termica.W
                                        fattoreH = 0

                                End Select

                                Select Case gen_xml.Servizio
                                    Case E_SERVIZIO_Centrale_Termica.HW
                                        genCalcolo.outH.Qaux_GS(k) = postQgn_out * fattoreH
                                        genCalcolo.outW.Qaux_GS(k) = postQgn_out * fattoreW
                                    ' Unlike the other blocks, an H-only generator still scales by
                                    ' fattoreH. For example, a total of 100 with fattoreH 0.6
                                    ' leaves H at 60 and W at 0.
                                    Case E_SERVIZIO_Centrale_Termica.H
                                        genCalcolo.outH.Qaux_GS(k) = postQgn_out * fattoreH
                                        genCalcolo.outW.Qaux_GS(k) = 0
                                    Case E_SERVIZIO_Centrale_Termica.W
                                        genCalcolo.outH.Qaux_GS(k) = 0
                                        genCalcolo.outW.Qaux_GS(k) = postQgn_out * fattoreW
                                End Select

                                sb_CalcoloCentraleTermica.Append("H Qaux_GS: ")
                                sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outH.Qaux_GS(k))

                                sb_CalcoloCentraleTermica.Append("W Qaux_GS: ")
                                sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outW.Qaux_GS(k))

                                sb_CalcoloCentraleTermica.AppendLine(String.Empty)

                            End If

                        End If

#End Region 'multisourceX-1-PERFEZIONA

                        ' Epix5_genCALCOLO_Qel is called once for the H outputs and once for the W
                        ' outputs, only after every split of this month. The text it returns is
                        ' appended to the trace.
                        sb_CalcoloCentraleTermica.AppendLine(Epix5_genCALCOLO_Qel(k, genCalcolo.outH, gen_xml))
                        sb_CalcoloCentraleTermica.AppendLine(Epix5_genCALCOLO_Qel(k, genCalcolo.outW, gen_xml))

                        ' The Qel values are logged after the calls, so the trace shows what each
                        ' output set holds once those calls have run.
                        sb_CalcoloCentraleTermica.Append("H Qel: ")
                        sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outH.Qel(k))

                        sb_CalcoloCentraleTermica.Append("W Qel: ")
                        sb_CalcoloCentraleTermica.AppendLine(genCalcolo.outW.Qel(k))

                        sb_CalcoloCentraleTermica.AppendLine(String.Empty)

                    Next 'generatori_CALCOLO

                Next 'mesi

                ' One text file is written per processed plant, named after the plant. Plants that
                ' share a name would target the same name.
                swrScriviTXT("CentraliTermiche_HW_ProduzioneSenzaPriorita_W_Fattori_Separazione_H_W_Centrale_Termica_" & CentraleTermica.Nome, sb_CalcoloCentraleTermica.ToString)
                sb_CalcoloCentraleTermica.Clear()

            End If

        Next

        ' Releases the local references once every plant has been processed.
        gen_db = Nothing
        gen_xml = Nothing
        accumulo = Nothing
        sb_CalcoloCentraleTermica = Nothing

    End Sub

#End Region 'Methods


End Class
