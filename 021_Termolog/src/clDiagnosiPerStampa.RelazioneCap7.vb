' Builds the chapter-7 calibration section of the diagnosis printout by comparing, for each energy
' carrier, the consumption computed by the model with the consumption taken from the bills, per
' service and in total. Each carrier with positive delivered energy gets its own section: a table
' is mail-merged into the template with Syncfusion DocIO and saved, then the file is reopened in
' TX Text Control so the graficoCalibrazione field can be replaced by a column chart of calculated
' versus billed values. The source of the bills depends on pChiamatoDa: in DIAGNOSI mode they come
' from pDiagnosi, in DIAGNOSI_DINAMICA mode from the building's GetBolletta. Three dictionaries
' keyed by carrier collect deviations, calculated quantities and billed quantities in the same
' order, and the last two feed the chart. The intro file and every carrier file are finally joined
' with page breaks and written back over the template path.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI


Partial Public Class clDiagnosiPerStampa

    ''' <summary>
    ''' Template is read as the mail-merge source for every carrier and is then overwritten with the
    ''' joined result. Its folder and base name also set where the per-carrier files are written.
    ''' </summary>
    Private Sub stampaCap7Relazione(Template As String)
        ' With On Error Resume Next, any runtime error is skipped and execution resumes at the
        ' next statement. A failing step therefore leaves its variables at their earlier
        ' values instead of aborting the chapter. For example, a bolletta left as Nothing
        ' makes every bill lookup below leave the billed figure at zero.
        On Error Resume Next
        ' This control receives the whole chapter: the first file in the append list is loaded
        ' into it and the others are appended after it. It is disposed only after the final save.
        Dim txTest As New TXTextControl.TextControl
        txTest.CreateControl()
        ' Marks whether the first existing file has been loaded yet. That file is loaded; every
        ' later one is appended after a page break.
        Dim isFirst As Boolean = True

        ' Order matters: the intro copy is added first so it heads the chapter, and each carrier
        ' file follows in the order the enum loop reaches it.
        Dim lista_file_da_accodare As New List(Of String)
        ' The intro file is deleted and then copied fresh from the templates folder. The copy
        ' passes True for overwrite, so a locked or stale file from an earlier run does not carry
        ' over.
        Dim file_cap07 = System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, "Diagnosi_Cap07_1.doc")
        If System.IO.File.Exists(file_cap07) Then System.IO.File.Delete(file_cap07)
        System.IO.File.Copy(System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Diagnosi_Cap07_1.doc"), file_cap07, True)
        lista_file_da_accodare.Add(file_cap07)

        Dim OutputFile As String = ""

        ' Per carrier, this holds the deviation percentage of each included service, keyed by the
        ' service enum value, plus one total entry under key -1.
        Dim dictionary_calcolo As New Dictionary(Of clCombustibile.E_CATEGORIA, List(Of KeyValuePair(Of Integer, Double)))()
        ' Calculated quantity (model energy divided by pcinf) per service and for the total.
        ' Entries are added in the same order as dictionary_calcolo.
        Dim dictionary_calcolo_mc_kwh As New Dictionary(Of clCombustibile.E_CATEGORIA, List(Of KeyValuePair(Of Integer, Double)))()
        ' Billed quantity per service and for the total, filled in step with
        ' dictionary_calcolo_mc_kwh so that index i in both lists refers to the same service.
        Dim dictionary_calcolo_mc_kwh_modello As New Dictionary(Of clCombustibile.E_CATEGORIA, List(Of KeyValuePair(Of Integer, Double)))()

        ' Every carrier in the enum is visited. The three lists are created before any skip, so
        ' even carriers that are later skipped end up with an empty list in each dictionary.
        For Each categoria As clCombustibile.E_CATEGORIA In System.Enum.GetValues(GetType(clCombustibile.E_CATEGORIA))

            dictionary_calcolo.Add(categoria, New List(Of KeyValuePair(Of Integer, Double)))
            dictionary_calcolo_mc_kwh.Add(categoria, New List(Of KeyValuePair(Of Integer, Double)))
            dictionary_calcolo_mc_kwh_modello.Add(categoria, New List(Of KeyValuePair(Of Integer, Double)))

            Dim label As String = String.Empty
            Dim bolletta As DIAGNOSI.clBollette = Nothing

            ' Only DIAGNOSI and DIAGNOSI_DINAMICA assign a label. With any other pChiamatoDa the
            ' label stays empty and bolletta stays Nothing.
            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then

                Select Case categoria
                    Case clCombustibile.E_CATEGORIA.Gas_naturale
                        label = My.Resources.Gas_naturale
                        bolletta = Me.pDiagnosi.BolletteGAS
                    Case clCombustibile.E_CATEGORIA.Gasolio
                        label = My.Resources.Gasolio
                        bolletta = Me.pDiagnosi.BolletteGASOLIO
                    Case clCombustibile.E_CATEGORIA.GPL
                        label = My.Resources.GPL
                        bolletta = Me.pDiagnosi.BolletteGPL
                    Case clCombustibile.E_CATEGORIA.Olio_combustibile
                        label = My.Resources.Olio_Combustibile0
                        bolletta = Me.pDiagnosi.BolletteOLIO
                    Case clCombustibile.E_CATEGORIA.Biomassa_solida
                        label = My.Resources.Biomassa_solida
                        bolletta = Me.pDiagnosi.BolletteBIOMASSA_solida
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        label = My.Resources.Energia_elettrica_da_rete
                        bolletta = Me.pDiagnosi.BolletteELETTRICITA
                    Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                        label = My.Resources.Teleriscaldamento
                        bolletta = Me.pDiagnosi.BolletteTELERISCALDAMENTO
                    Case clCombustibile.E_CATEGORIA.Carbone
                        label = My.Resources.Carbone
                        bolletta = Me.pDiagnosi.BolletteCARBONE
                    Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                        label = My.Resources.Biomassa_liquida_o_gassosa
                        bolletta = Me.pDiagnosi.BolletteBIOMASSA_liquida_o_gassosa
                    Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                        label = My.Resources.Rifiuti_solidi_urbani
                        bolletta = Me.pDiagnosi.BolletteRIFIUTI_SOLIDI_URBANI
                    Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                        label = My.Resources.Teleraffrescamento
                        bolletta = Me.pDiagnosi.BolletteTELERAFFRESCAMENTO
                End Select

            ElseIf pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then
                Select Case categoria
                    Case clCombustibile.E_CATEGORIA.Gas_naturale
                        label = My.Resources.Gas_naturale
                    Case clCombustibile.E_CATEGORIA.Gasolio
                        label = My.Resources.Gasolio
                    Case clCombustibile.E_CATEGORIA.GPL
                        label = My.Resources.GPL
                    Case clCombustibile.E_CATEGORIA.Olio_combustibile
                        label = My.Resources.Olio_Combustibile0
                    Case clCombustibile.E_CATEGORIA.Biomassa_solida
                        label = My.Resources.Biomassa_solida
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        label = My.Resources.Energia_elettrica_da_rete
                    Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                        label = My.Resources.Teleriscaldamento
                    Case clCombustibile.E_CATEGORIA.Carbone
                        label = My.Resources.Carbone
                    Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                        label = My.Resources.Biomassa_liquida_o_gassosa
                    Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                        label = My.Resources.Rifiuti_solidi_urbani
                    Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                        label = My.Resources.Teleraffrescamento
                End Select

                ' Dynamic mode takes the bill from the building object through GetBolletta with an
                ' empty second argument, instead of the pDiagnosi properties used in DIAGNOSI
                ' mode.
                bolletta = Archivi.ClGlobal.edificio.GetBolletta(categoria, "")

                ' A calibration grid is built from a fresh ctrMotoreOrario_Calcolo's model grid,
                ' and its saved plant details replace Me.DettagliImpianto. This is repeated for
                ' every carrier in dynamic mode.
                Dim Maschera As New ctrMotoreOrario_Calcolo
                Dim gCaldo As New clGriglia_CalibrazioneDiagnosi(Nothing, "", ClGlobal.edificio, Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, Maschera.GrigliaCalibrazioneModello, Nothing)
                Me.DettagliImpianto = gCaldo.Salvataggio_DettagliImpianto

            End If

            ' Each carrier gets its own output file next to the template. Example: template
            ' "Cap7.doc" with label "GPL" gives "Cap7_GPL.doc". Only the extension of the
            ' file name is removed; the folder is kept as it is.
            OutputFile = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Template), System.IO.Path.GetFileNameWithoutExtension(Template) & "_" & label & ".doc")

            '*** recupero Qcomb (vettore energia elettrica si determina un valore equivalente di energia termica SIGLA E_DIA)
            '° Ipotesi: contributo di ciascun vettore energetico all'energia totale come da bollette
            Dim qdel_combustibile As Double = GetQdel_Combustibile(categoria, pDiagnosi)

            ' Carriers with zero or negative delivered energy produce no file, no chart and no
            ' dictionary entries beyond the empty lists created above.
            If qdel_combustibile <= 0 Then Continue For

            ' pcinf, um and costo_unitario_medio are read after the informazioniCategoria call
            ' below, so the code relies on that call to fill them in.
            Dim pcinf As Double = 0
            Dim um As String = String.Empty
            Dim costo_unitario_medio As Double
            'variabile per ragione della TEE
            Dim raggr_5_sistemaElettrico_terraEnergia As Double = 0
            Dim sigla As String = String.Empty
            ' Fills the carrier's conversion divisor, unit of measure, unit cost and related data.
            ' All quantities below are delivered energy divided by pcinf.
            clCombustibile.informazioniCategoria(categoria, pcinf, sigla, costo_unitario_medio, um, raggr_5_sistemaElettrico_terraEnergia, True, 0)
            ' Electricity is forced to a divisor of 1, so its quantity equals its energy. For
            ' example, 3500 delivered gives 3500.
            If categoria = clCombustibile.E_CATEGORIA.Energia_elettrica Then pcinf = 1
            ' A missing or non-positive divisor skips the carrier. This also keeps every division
            ' by pcinf below away from zero.
            If pcinf <= 0 Then Continue For

            Dim pdc_mc_kwh As Double
            Dim pdc_mc_kwh_modello As Double = 0
            Dim pdc_kwh_anno As Double = 0
            Dim scostamento As Double
            ' Only the display text changes, for example "m3" becomes "m³". The unit goes into the
            ' UM_gas column of every table row.
            um = um.Replace("m3", "m³")

            ' Each carrier opens the untouched template from disk, so merges from earlier carriers
            ' never carry over into this document.
            Dim doc As New Syncfusion.DocIO.DLS.WordDocument
            doc.Open(Template, Syncfusion.DocIO.FormatType.Doc)
            ' With these settings, unfilled groups, empty paragraphs and unmatched merge fields
            ' are removed from the output rather than left visible.
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True
            doc.MailMerge.MappedFields.Clear()

            ' This ArrayList lists the merge groups for ExecuteNestedGroup, as DictionaryEntry
            ' items whose key is the group (table) name. It is cleared and reused for the second
            ' merge.
            Dim gr_NomiCategoriaCosumo As New ArrayList
            Dim xNomiCategoria As System.Data.DataSet

            xNomiCategoria = New System.Data.DataSet
            xNomiCategoria.Tables.Add("gCalibra")

            xNomiCategoria.Tables("gCalibra").Columns.Add("combustibile", GetType(String))

            gr_NomiCategoriaCosumo.Clear()
            Dim GruppoCategoria As New System.Collections.DictionaryEntry("gCalibra", String.Empty)
            gr_NomiCategoriaCosumo.Add(GruppoCategoria)
            ' The gCalibra group gets exactly one row, whose combustibile field holds the carrier
            ' label.
            xNomiCategoria.Tables("gCalibra").Rows.Add(New String() {label})

            doc.MailMerge.ExecuteNestedGroup(xNomiCategoria, gr_NomiCategoriaCosumo)

            Dim xCalibra As System.Data.DataSet

            xCalibra = New System.Data.DataSet
            xCalibra.Tables.Add("calibra")

            ' Values are placed by position in Rows.Add: row label, unit, calculated quantity,
            ' billed quantity, deviation text. The column order here must match the order of those
            ' arrays.
            xCalibra.Tables("calibra").Columns.Add("calibra_nome", GetType(String))
            xCalibra.Tables("calibra").Columns.Add("UM_gas", GetType(String))
            xCalibra.Tables("calibra").Columns.Add("CO_gas", GetType(String))
            xCalibra.Tables("calibra").Columns.Add("CE_gas", GetType(String))
            xCalibra.Tables("calibra").Columns.Add("K_gas", GetType(String))

            gr_NomiCategoriaCosumo.Clear()
            ' The group list now names only the calibra table, so the second merge fills the
            ' per-service table and leaves gCalibra alone.
            Dim Riga1 As New System.Collections.DictionaryEntry("calibra", String.Empty)
            gr_NomiCategoriaCosumo.Add(Riga1)


            '**** il confronto con la bolletta in questa sezione viene eseguito solo se la casistica: EdificioNonDotatodi...è false
            '		in caso di false si ipotizza che il dato di fabbisogno sia completo.
            '		Diversamente i confronti numerici non possono essere eseguiti
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013) Or (pDiagnosi Is Nothing AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013) Then
                '*** dati 	calcolo e bolletta
                pdc_mc_kwh = GetQdel_Combustibile(categoria, clDati.E_SINGOLO_SERVIZIO.H) / pcinf
                ' Calculated quantity for heating is the service's delivered energy divided by
                ' pcinf; the billed figure comes from the bill's per-service average. Example:
                ' 12000 / 10 = 1200.
                pdc_kwh_anno = bolletta.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.H)

                ' A row is written only when at least one side is positive. When both are zero or
                ' less, the else branch stores NegativeInfinity in all three dictionaries, so they
                ' stay aligned without any table row.
                If pdc_mc_kwh > 0 OrElse pdc_kwh_anno > 0 Then

                    ' Example: calculated 1200 and billed 1000 give (1200 - 1000) / 1000 × 100 =
                    ' 20, shown as "20.00 % ". With billed 0 and calculated 50 the result is
                    ' +Infinity, and the column shows "-".
                    scostamento = ((pdc_mc_kwh - pdc_kwh_anno) / pdc_kwh_anno) * 100
                    xCalibra.Tables("calibra").Rows.Add(New Object() {String.Concat(My.Resources.Consumo0, " H"), um, (pdc_mc_kwh).ToString("N2"), pdc_kwh_anno.ToString("N2"), IIf(Double.IsInfinity(scostamento), "-", String.Concat((scostamento).ToString("N2"), " % "))})

                    ' The key is the service enum value converted to Integer. The chart code below
                    ' matches on these keys to pick the bar titles.
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.H, scostamento))
                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.H, pdc_mc_kwh))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.H, pdc_kwh_anno))
                Else
                    ' NegativeInfinity marks a service that is included but has no data on either
                    ' side. These entries are not skipped later; they reach the chart series as
                    ' they are.
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.H, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.H, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.H, Double.NegativeInfinity))

                End If

            End If

            ' Same steps as heating, for domestic hot water (W), gated by the ACS flag.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013) Or (pDiagnosi Is Nothing AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013) Then
                '*** dati 	calcolo e bolletta
                pdc_mc_kwh = GetQdel_Combustibile(categoria, clDati.E_SINGOLO_SERVIZIO.W) / pcinf
                ' Same bill object as for heating, queried for service W. The N2 formatting and
                ' the deviation formula are unchanged.
                pdc_kwh_anno = bolletta.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.W)

                If pdc_mc_kwh > 0 OrElse pdc_kwh_anno > 0 Then

                    scostamento = ((pdc_mc_kwh - pdc_kwh_anno) / pdc_kwh_anno) * 100
                    xCalibra.Tables("calibra").Rows.Add(New Object() {String.Concat(My.Resources.Consumo0, " W"), um, (pdc_mc_kwh).ToString("N2"), pdc_kwh_anno.ToString("N2"), IIf(Double.IsInfinity(scostamento), "-", String.Concat((scostamento).ToString("N2"), " % "))})
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.W, scostamento))

                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.W, pdc_mc_kwh))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.W, pdc_kwh_anno))

                Else
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.W, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.W, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.W, Double.NegativeInfinity))

                End If
            End If

            ' Same steps for cooling (C), gated by the RAFF flag.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013) Or (pDiagnosi Is Nothing AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013) Then
                '*** dati 	calcolo e bolletta
                pdc_mc_kwh = GetQdel_Combustibile(categoria, clDati.E_SINGOLO_SERVIZIO.C) / pcinf
                pdc_kwh_anno = bolletta.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.C)

                If pdc_mc_kwh > 0 OrElse pdc_kwh_anno > 0 Then

                    scostamento = ((pdc_mc_kwh - pdc_kwh_anno) / pdc_kwh_anno) * 100
                    xCalibra.Tables("calibra").Rows.Add(New Object() {String.Concat(My.Resources.Consumo0, " C"), um, (pdc_mc_kwh).ToString("N2"), pdc_kwh_anno.ToString("N2"), IIf(Double.IsInfinity(scostamento), "-", String.Concat((scostamento).ToString("N2"), " % "))})

                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.C, scostamento))

                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.C, pdc_mc_kwh))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.C, pdc_kwh_anno))

                Else
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.C, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.C, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.C, Double.NegativeInfinity))

                End If
            End If

            ' Ventilation (V) comes before lighting (L) here. That order fixes the bar order in
            ' the chart, since the titles follow the list order.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013) Or (pDiagnosi Is Nothing AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013) Then
                '*** dati 	calcolo e bolletta
                pdc_mc_kwh = GetQdel_Combustibile(categoria, clDati.E_SINGOLO_SERVIZIO.V) / pcinf
                pdc_kwh_anno = bolletta.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.V)

                If pdc_mc_kwh > 0 OrElse pdc_kwh_anno > 0 Then

                    scostamento = ((pdc_mc_kwh - pdc_kwh_anno) / pdc_kwh_anno) * 100
                    xCalibra.Tables("calibra").Rows.Add(New Object() {String.Concat(My.Resources.Consumo0, " V"), um, (pdc_mc_kwh).ToString("N2"), pdc_kwh_anno.ToString("N2"), IIf(Double.IsInfinity(scostamento), "-", String.Concat((scostamento).ToString("N2"), " % "))})
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.V, scostamento))

                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.V, pdc_mc_kwh))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.V, pdc_kwh_anno))

                Else
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.V, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.V, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.V, Double.NegativeInfinity))

                End If
            End If

            ' Same steps for lighting (L), gated by the ILL flag.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013) Or (pDiagnosi Is Nothing AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) Then
                '*** dati 	calcolo e bolletta
                pdc_mc_kwh = GetQdel_Combustibile(categoria, clDati.E_SINGOLO_SERVIZIO.L) / pcinf
                pdc_kwh_anno = bolletta.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.L)

                If pdc_mc_kwh > 0 OrElse pdc_kwh_anno > 0 Then

                    scostamento = ((pdc_mc_kwh - pdc_kwh_anno) / pdc_kwh_anno) * 100
                    xCalibra.Tables("calibra").Rows.Add(New Object() {String.Concat(My.Resources.Consumo0, " L"), um, (pdc_mc_kwh).ToString("N2"), pdc_kwh_anno.ToString("N2"), IIf(Double.IsInfinity(scostamento), "-", String.Concat((scostamento).ToString("N2"), " % "))})
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.L, scostamento))

                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.L, pdc_mc_kwh))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.L, pdc_kwh_anno))

                Else
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.L, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.L, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.L, Double.NegativeInfinity))

                End If
            End If

            ' Same steps for the last service (T), gated by the TRA flag. Afterwards each
            ' carrier's lists hold up to six service entries.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_TRA_2013) Or (pDiagnosi Is Nothing AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013) Then
                '*** dati 	calcolo e bolletta
                pdc_mc_kwh = GetQdel_Combustibile(categoria, clDati.E_SINGOLO_SERVIZIO.T) / pcinf
                pdc_kwh_anno = bolletta.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.T)

                If pdc_mc_kwh > 0 OrElse pdc_kwh_anno > 0 Then

                    scostamento = ((pdc_mc_kwh - pdc_kwh_anno) / pdc_kwh_anno) * 100
                    xCalibra.Tables("calibra").Rows.Add(New Object() {String.Concat(My.Resources.Consumo0, " T"), um, (pdc_mc_kwh).ToString("N2"), pdc_kwh_anno.ToString("N2"), IIf(Double.IsInfinity(scostamento), "-", String.Concat((scostamento).ToString("N2"), " % "))})
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.T, scostamento))

                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.T, pdc_mc_kwh))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.T, pdc_kwh_anno))

                Else
                    dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.T, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.T, Double.NegativeInfinity))
                    dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(clDati.E_SINGOLO_SERVIZIO.T, Double.NegativeInfinity))

                End If
            End If

            '** calcolo globale (compreso ilr ifferimento al copmbustibile)
            pdc_mc_kwh = qdel_combustibile / pcinf
            ' The variable now holds a total cost, not a unit cost: the total quantity from the
            ' line above times the unit price. Example: 10000 / 10 = 1000 units at 0.9 gives 900.
            costo_unitario_medio = pdc_mc_kwh * costo_unitario_medio

            ' The billed yearly consumption comes from the diagnosis object in DIAGNOSI mode and
            ' from pProgettoCorrente otherwise.
            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
                pdc_mc_kwh_modello = bolletta.consumoMedioAnnuo(pDiagnosi)
            Else
                pdc_mc_kwh_modello = bolletta.consumoMedioAnnuo(pProgettoCorrente)
            End If

            ' The total row uses the same formula as the services but with no positivity guard.
            ' Here pdc_mc_kwh is positive because qdel and pcinf are. So a zero billed total gives
            ' +Infinity, which shows as "-".
            scostamento = ((pdc_mc_kwh - pdc_mc_kwh_modello) / pdc_mc_kwh_modello) * 100
            ' Key -1 marks the total. It is added last in all three lists, which puts the "Tot"
            ' bar at the right end of the chart.
            dictionary_calcolo(categoria).Add(New KeyValuePair(Of Integer, Double)(-1, scostamento))

            dictionary_calcolo_mc_kwh(categoria).Add(New KeyValuePair(Of Integer, Double)(-1, pdc_mc_kwh))
            dictionary_calcolo_mc_kwh_modello(categoria).Add(New KeyValuePair(Of Integer, Double)(-1, pdc_mc_kwh_modello))

            ' The total row has the plain consumption label, with no service suffix.
            xCalibra.Tables("calibra").Rows.Add(New Object() {My.Resources.Consumo0, um, (pdc_mc_kwh).ToString("N2"), pdc_mc_kwh_modello.ToString("N2"), IIf(Double.IsInfinity(scostamento), "-", String.Concat((scostamento).ToString("N2"), " % "))})

            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
                ' The cost row compares the computed cost with the bill's average yearly cost. Its
                ' deviation column is always "-", and nothing for cost is stored in the
                ' dictionaries.
                xCalibra.Tables("calibra").Rows.Add(New Object() {My.Resources.Costo0, "€", costo_unitario_medio.ToString("N2"), bolletta.CostoMedioAnnuo(pDiagnosi).ToString("N2"), "-"})
            Else
                xCalibra.Tables("calibra").Rows.Add(New Object() {My.Resources.Costo0, "€", costo_unitario_medio.ToString("N2"), bolletta.CostoMedioAnnuo(pProgettoCorrente).ToString("N2"), "-"})
            End If

            ' Second merge: fills the calibra group with the service rows, the total row and the
            ' cost row, in the order they were added.
            doc.MailMerge.ExecuteNestedGroup(xCalibra, gr_NomiCategoriaCosumo)

            ' The merged document is saved to the per-carrier path. It is reopened below with TX
            ' Text Control to add the chart, then saved again over the same path.
            doc.Save(OutputFile)
            doc.Close()

            Dim ChartCalibrazione_COMBUSIBILE_MC_KWH As New Strumenti.Chart.ctrChartJS
            ' Every carrier uses the same chart file name in pFoldertemp, so each iteration
            ' overwrites the previous chart.
            ChartCalibrazione_COMBUSIBILE_MC_KWH.NomeFile = System.IO.Path.Combine(pFoldertemp, "CHART_DIAGNOSI_CALIBRAZIONE_1.html")
            Dim titoli As New List(Of String)
            Dim valori As New Dictionary(Of String, List(Of Double))
            Dim colori As New Dictionary(Of String, String)
            ' This list is created inside the loop, so it only ever holds the carrier being
            ' processed.
            Dim done_diagnosi As New List(Of clCombustibile.E_CATEGORIA)

            Dim nomeCategoria As String = ""
            ChartCalibrazione_COMBUSIBILE_MC_KWH.SvuotaGrafico()
            titoli.Clear()
            valori.Clear()
            colori.Clear()

            ' Two series: calculated values and billed values. The colour strings include their
            ' own single quotes.
            valori.Add("Calcolato", New List(Of Double))
            colori.Add("Calcolato", "'#E0B0AE'")
            valori.Add("Bollette", New List(Of Double))
            colori.Add("Bollette", "'#10627A'")

            If dictionary_calcolo_mc_kwh(categoria) Is Nothing Then Continue For

            Dim gCalcolato As List(Of KeyValuePair(Of Integer, Double)) = dictionary_calcolo_mc_kwh(categoria)
            Dim gBollette As List(Of KeyValuePair(Of Integer, Double)) = dictionary_calcolo_mc_kwh_modello(categoria)

            If gCalcolato Is Nothing Then Continue For
            ' A carrier whose services are all excluded still has its total entry, so this check
            ' only returns early when the list is empty.
            If gCalcolato.Count = 0 Then Continue For

            If done_diagnosi.Contains(categoria) Then Continue For

            Select Case categoria
                Case clCombustibile.E_CATEGORIA.Gas_naturale
                    nomeCategoria = My.Resources.Gas_naturale
                Case clCombustibile.E_CATEGORIA.Gasolio
                    nomeCategoria = My.Resources.Gasolio
                Case clCombustibile.E_CATEGORIA.GPL
                    nomeCategoria = My.Resources.GPL
                Case clCombustibile.E_CATEGORIA.Olio_combustibile
                    nomeCategoria = My.Resources.Olio_Combustibile0
                Case clCombustibile.E_CATEGORIA.Biomassa_solida
                    nomeCategoria = My.Resources.Biomassa_solida
                Case clCombustibile.E_CATEGORIA.Energia_elettrica
                    ' The chart title for electricity uses a different resource string than the
                    ' one used for its label and file name above.
                    nomeCategoria = My.Resources.Energia_elettrica0
                Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                    nomeCategoria = My.Resources.Teleriscaldamento
                Case clCombustibile.E_CATEGORIA.Carbone
                    nomeCategoria = My.Resources.Carbone
                Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    nomeCategoria = My.Resources.Biomassa_liquida_o_gassosa
                Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                    nomeCategoria = My.Resources.Rifiuti_solidi_urbani
                Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                    nomeCategoria = My.Resources.Teleraffrescamento
            End Select

            'servizio calcolato secondo modello
            For Each x As KeyValuePair(Of Integer, Double) In gCalcolato

                ' Every entry adds one value and one title. Keys that are not a service value,
                ' that is the -1 total, fall into Case Else and become "Tot".
                Select Case x.Key
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        valori("Calcolato").Add(x.Value)
                        titoli.Add("H")
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        valori("Calcolato").Add(x.Value)
                        titoli.Add("W")
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        valori("Calcolato").Add(x.Value)
                        titoli.Add("C")
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        valori("Calcolato").Add(x.Value)
                        titoli.Add("L")
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        valori("Calcolato").Add(x.Value)
                        titoli.Add("V")
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        valori("Calcolato").Add(x.Value)
                        titoli.Add("T")
                    Case Else
                        valori("Calcolato").Add(x.Value)
                        titoli.Add("Tot")
                End Select
            Next

            'fabbisogno determinato senza modello e bolletta
            If gBollette IsNot Nothing Then
                ' No titles are added here. The billed series lines up with the titles only
                ' because both lists were filled in the same order with the same keys.
                For Each x As KeyValuePair(Of Integer, Double) In gBollette
                    Select Case x.Key
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            valori("Bollette").Add(x.Value)
                        Case clDati.E_SINGOLO_SERVIZIO.W
                            valori("Bollette").Add(x.Value)
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            valori("Bollette").Add(x.Value)
                        Case clDati.E_SINGOLO_SERVIZIO.L
                            valori("Bollette").Add(x.Value)
                        Case clDati.E_SINGOLO_SERVIZIO.V
                            valori("Bollette").Add(x.Value)
                        Case clDati.E_SINGOLO_SERVIZIO.T
                            valori("Bollette").Add(x.Value)
                        Case Else
                            valori("Bollette").Add(x.Value)
                    End Select
                Next
            End If

            done_diagnosi.Add(categoria)

            ' Builds a multi-column chart titled with the carrier name, one category per service
            ' title and one bar per series.
            ChartCalibrazione_COMBUSIBILE_MC_KWH.SetGrafico_ColumnMulti(nomeCategoria, "", "", titoli.ToArray(), valori, colori)
            ChartCalibrazione_COMBUSIBILE_MC_KWH.CaricaGrafico(False, "", 0.0F)
            ' Exports the chart at width 1600. The PNG read below is looked for in pFoldertemp
            ' under the same base name.
            ChartCalibrazione_COMBUSIBILE_MC_KWH.EsportaPhantom(1600, 0, 0.0F, CByte(0), "", False, False)

            Dim FileImage1 As String = System.IO.Path.Combine(pFoldertemp, "CHART_DIAGNOSI_CALIBRAZIONE_1.png")
            Dim txApp As New TXTextControl.TextControl
            txApp.CreateControl()

            ' The DocIO output is loaded into a new control so the chart image can be placed at
            ' the merge field.
            Strumenti.GestoreTxtControl.CaricaFile(txApp, OutputFile, False)

            For Each itm As TXTextControl.ApplicationField In txApp.ApplicationFields

                ' The first field parameter is compared in upper case, so the match ignores case.
                Select Case itm.Parameters(0).ToUpper
                    Case "graficoCalibrazione".ToUpper
                        If System.IO.File.Exists(FileImage1) Then
                            ' Moving the selection start to the field position makes the image go
                            ' in where the field is.
                            txApp.Selection.Start = itm.Start
                            Dim FoImage As System.Drawing.Image = Strumenti.Immagini.CaricaImmagine(FileImage1)
                            ' Scale percentage is 0.85 × (page width × 0.0254) / (image width ×
                            ' 0.026458) × 100 × MaggiorazioneCaratteri. Example: page 1000 and
                            ' image 800 give 25.4 / 21.1664 ≈ 1.2, then × 0.85 × 100 ≈ 102, then
                            ' times the multiplier.
                            Dim percentualeMax As Double = (0.85 * (txApp.Sections.GetItem.Format.PageSize.Width * 0.0254) / (FoImage.Width * 0.026458)) * 100 * Strumenti.GestoreTxtControl.MaggiorazioneCaratteri
                            ' The image is loaded only to read its width and is disposed before
                            ' insertion, so the file is no longer held open when it is inserted
                            ' and deleted.
                            FoImage.Dispose()
                            Strumenti.GestoreTxtControl.InserisciImmagine(txApp, FileImage1, True, CInt(percentualeMax), CInt(percentualeMax))
                            ' Deleting the PNG after use means a later carrier whose export
                            ' produced no image skips the insertion instead of reusing this chart.
                            eliminaFile(FileImage1)
                        End If
                        ' The field text is cleared even when no image exists, so the placeholder
                        ' never shows in the output.
                        itm.Text = ""

                End Select

            Next

            ' The existing file is deleted before saving, so the final per-carrier file comes from
            ' the TX save, not from the earlier DocIO save.
            If System.IO.File.Exists(OutputFile) Then System.IO.File.Delete(OutputFile)
            Strumenti.GestoreTxtControl.SalvaFile(txApp, OutputFile)
            txApp.Dispose()
            lista_file_da_accodare.Add(OutputFile)

        Next

        ' Files that do not exist are skipped. Path.Combine returns the second path unchanged when
        ' it is rooted, so absolute paths pass through as they are.
        For Each file As String In lista_file_da_accodare
            If System.IO.File.Exists(file) Then
                If isFirst Then
                    Strumenti.GestoreTxtControl.CaricaFile(txTest, System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, file), False)
                    isFirst = False
                Else
                    ' The page break is inserted before each appended file, so each carrier starts
                    ' on a new page after the intro.
                    Strumenti.GestoreTxtControl.InterruzionePagina(txTest)
                    Strumenti.GestoreTxtControl.AccodaFile(txTest, System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, file), True)
                End If

            End If
        Next

        ' The template path is replaced by the joined chapter, so a second call with the same path
        ' would read this output as its template.
        If System.IO.File.Exists(Template) Then System.IO.File.Delete(Template)
        Strumenti.GestoreTxtControl.SalvaFile(txTest, Template)
        txTest.Dispose()
        ' Only the per-carrier files are passed to pulisciTemp. The intro copy stays in the temp
        ' folder and is deleted and copied again at the start of the next call.
        lista_file_da_accodare.RemoveAt(0)
        pulisciTemp(lista_file_da_accodare)
    End Sub

End Class
