' Builds two chapters of a report by copying a Word .doc template, running a Syncfusion DocIO mail
' merge on it, and saving the result back over the copy. stampaCap6_ER picks one of two templates
' by schema. Schema 1 merges energy and efficiency check values. Any other schema merges
' intervention and renewable data, then adds one row per heat pump or hybrid generator to a
' separate SPF table. stampaCap7 merges a single text field from the dictionary the caller passes
' in. Both methods use the same sequence: copy the template, open it, set the merge options, fill
' a DataSet whose table names match the template's groups, call ExecuteNestedGroup, save, close.
Imports System.IO
Imports Syncfusion.DocIO.DLS

Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti


Partial Public Class clStampaL10_sf

    ''' <summary>
    ''' Fills the chapter 6 template into the file at TemplateLavoro. Check results come from the
    ''' certification identified by risultati_2013.GUID_Certificazione. Schema 1 selects the Schema1
    ''' template, and every other value, including 0 and 2, selects the Schema2 template. The file
    ''' is overwritten in place, and dizionario can gain the PDC_NOREN and PDC_REN keys as a side
    ''' effect.
    ''' </summary>
    Public Sub stampaCap6_ER(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal schema As Byte)

        ' With Resume Next, any statement that throws is skipped and execution moves to the next
        ' one. A failed lookup or a missing element therefore leaves variables at their defaults
        ' instead of stopping the print.
        On Error Resume Next

        'apro il doc come open template
        Dim wordDocument As New Syncfusion.DocIO.DLS.WordDocument

        ' The check object can be Nothing, so every later use of it is guarded with IsNot Nothing.
        Dim verifiche_legge90 As VerificheDiLegge.clVerificheLegge90 = VerificheLegge90(risultati_2013.GUID_Certificazione)

        ' Only the exact value 1 takes this branch.
        If schema = 1 Then
            'Copio il file template all'interno della cartella corrente
            Dim templateTEST As String = Path.Combine(Programma.Folder_Templates, "L10_Schema1_CAP_06_ER_sf.doc")
            ' Overwrite is True, so a file left at TemplateLavoro from an earlier run is replaced
            ' by a fresh template copy.
            File.Copy(templateTEST, TemplateLavoro, True)

            'Open the Word document in OpenTemplate mode. 
            wordDocument.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

            'Set the options to remove the empty groups and to clear the empty field.
            wordDocument.MailMerge.RemoveEmptyGroup = True
            wordDocument.MailMerge.RemoveEmptyParagraphs = True
            wordDocument.MailMerge.ClearFields = True

            wordDocument.MailMerge.MappedFields.Clear()

            'Schema1_ER
            Dim datasources_replace As New ArrayList
            Dim dsPD_schema1 As New DataSet

            ' The table name must match the group region name in the template, and the same string
            ' is used as the DictionaryEntry key below.
            dsPD_schema1.Tables.Add("Schema1_ER")

            dsPD_schema1.Tables("Schema1_ER").Columns.Add("EPHND", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("EPHND_LIM", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("VEREPHND", GetType(String))

            dsPD_schema1.Tables("Schema1_ER").Columns.Add("etaH", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("etaH_LIM", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("VERetaH", GetType(String))

            dsPD_schema1.Tables("Schema1_ER").Columns.Add("etaW", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("etaW_LIM", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("VERetaW", GetType(String))

            dsPD_schema1.Tables("Schema1_ER").Columns.Add("EPCND", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("EPCND_LIM", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("VEREPCND", GetType(String))

            dsPD_schema1.Tables("Schema1_ER").Columns.Add("etaC", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("etaC_LIM", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("VERetaC", GetType(String))

            dsPD_schema1.Tables("Schema1_ER").Columns.Add("EPglTOT", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("EPglTOT_LIM", GetType(String))
            dsPD_schema1.Tables("Schema1_ER").Columns.Add("VEREPglTOT", GetType(String))

            ' Every cell starts as "-", so any check that is not required or not found still
            ' prints a dash rather than an empty field.
            Dim EP_H_VALORE As String = "-"
            Dim EP_H_LIMITE As String = "-"
            Dim EP_H_VERIFICATO As String = "-"
            Dim EP_W_valore As String = "-"
            Dim EP_W_LIMITE As String = "-"
            Dim EP_W_verificato As String = "-"
            Dim EP_C_valore As String = "-"
            Dim EP_C_LIMITE As String = "-"
            Dim EP_C_verificato As String = "-"

            Dim ETAH As String = "-"
            Dim ETAH_LIM As String = "-"
            Dim ETAH_VER As String = "-"
            Dim ETAW As String = "-"
            Dim ETAW_LIM As String = "-"
            Dim ETAW_VER As String = "-"
            Dim ETAC As String = "-"
            Dim ETAC_LIM As String = "-"
            Dim ETAC_VER As String = "-"

            ' The EP values are filled only when the EP check exists and is required. Otherwise
            ' the dashes remain.
            If verifiche_legge90 IsNot Nothing AndAlso verifiche_legge90.Ep.VerificaRichiesta Then
                'H
                Dim ep_hnd As VerificheDiLegge.clElementoVerificato
                ' The elements are read by fixed position: 0 for heating, 1 for hot water and 2
                ' for cooling. If an index is missing, that statement fails under Resume Next, the
                ' variable stays Nothing, the following reads fail too, and the three strings keep
                ' "-".
                ep_hnd = verifiche_legge90.Ep.ElementiVerificati(0)
                EP_H_VALORE = ep_hnd.Valore.ToString("N2")
                EP_H_LIMITE = ep_hnd.Limite.ToString("N2")
                EP_H_VERIFICATO = ep_hnd.Verificato_ToString
                ep_hnd = Nothing

                'w
                Dim ep_w As VerificheDiLegge.clElementoVerificato
                ep_w = verifiche_legge90.Ep.ElementiVerificati(1)
                EP_W_valore = ep_w.Valore.ToString("N2")
                EP_W_LIMITE = ep_w.Limite.ToString("N2")
                EP_W_verificato = ep_w.Verificato_ToString
                ep_w = Nothing

                'C
                Dim ep_c As VerificheDiLegge.clElementoVerificato
                ep_c = verifiche_legge90.Ep.ElementiVerificati(2)
                EP_C_valore = ep_c.Valore.ToString("N2")
                EP_C_LIMITE = ep_c.Limite.ToString("N2")
                EP_C_verificato = ep_c.Verificato_ToString
                ep_c = Nothing

            End If

            ' The direct Eta check is preferred. The plant-efficiency Eta is used only when the
            ' direct one is not required and the plant-efficiency check is.
            Dim eta As VerificheDiLegge.clVerifica = Nothing
            If verifiche_legge90 IsNot Nothing Then
                If verifiche_legge90.Eta.VerificaRichiesta Then
                    eta = verifiche_legge90.Eta
                Else
                    If verifiche_legge90.RendimentoImpianto.VerificaRichiesta Then
                        eta = verifiche_legge90.RendimentoImpianto.Eta
                    End If
                End If
            End If

            ' The selected check is tested for VerificaRichiesta again, so a plant-efficiency Eta
            ' that is not itself required is ignored.
            If eta IsNot Nothing AndAlso eta.VerificaRichiesta Then
                For Each elemento As VerificheDiLegge.clElementoVerificato In eta.ElementiVerificati
                    ' The Tag holds the service number before the first pipe: a tag of "1|x" gives
                    ' CInt("1"). Elements for services other than H, W or C match no case and are
                    ' ignored. If two elements share a service, the later one overwrites the
                    ' earlier.
                    Dim servizio As ClGlobal.E_SERVIZIO = CInt(elemento.Tag.Split("|"c)(0))
                    Select Case servizio
                        Case ClGlobal.E_SERVIZIO.H

                            ' Efficiencies use three decimals ("N3"), while EP values above use
                            ' two ("N2"). For example, 0.8567 prints as 0.857.
                            ETAH = elemento.Valore.ToString("N3")
                            ETAH_LIM = elemento.Limite.ToString("N3")
                            ETAH_VER = elemento.Verificato_ToString

                        Case ClGlobal.E_SERVIZIO.W
                            ETAW = elemento.Valore.ToString("N3")
                            ETAW_LIM = elemento.Limite.ToString("N3")
                            ETAW_VER = elemento.Verificato_ToString
                        Case ClGlobal.E_SERVIZIO.C
                            ETAC = elemento.Valore.ToString("N3")
                            ETAC_LIM = elemento.Limite.ToString("N3")
                            ETAC_VER = elemento.Verificato_ToString
                    End Select
                Next

            End If

            ''inserisco dati 
            datasources_replace.Clear()
            ' ExecuteNestedGroup receives this list of DictionaryEntry, keyed by the group/table
            ' name, with an empty string as the value.
            Dim dse1_H As New DictionaryEntry("Schema1_ER", String.Empty)
            datasources_replace.Add(dse1_H)
            ' A DataRow takes these values by column position, not by name. Reordering either the
            ' column definitions or this array changes which merge field receives each value.
            dsPD_schema1.Tables("Schema1_ER").Rows.Add(New Object() {EP_H_VALORE, EP_H_LIMITE, EP_H_VERIFICATO, ETAH, ETAH_LIM, ETAH_VER, ETAW, ETAW_LIM, ETAW_VER, EP_W_valore, EP_W_LIMITE, EP_W_verificato,
                       ETAC, ETAC_LIM, ETAC_VER, EP_C_valore, EP_C_LIMITE, EP_C_verificato})

            'execute nested group
            Call wordDocument.MailMerge.ExecuteNestedGroup(dsPD_schema1, datasources_replace)
        Else
            ' True only when the intervention type is a second-level important renovation and the
            ' intervention does not involve the plant. In that case both tables below receive
            ' empty rows instead of computed data.
            Dim intervento_senza_impianto As Boolean = p_prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello AndAlso Not p_prog.boolIntervento_Coinvolge_Impianto

            'Copio il file template all'interno della cartella corrente
            Dim templateTEST As String = Path.Combine(Programma.Folder_Templates, "L10_Schema2_CAP_06_ER_sf.doc")
            File.Copy(templateTEST, TemplateLavoro, True)

            'Open the Word document in OpenTemplate mode. 
            wordDocument.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

            'Set the options to remove the empty groups and to clear the empty field.
            wordDocument.MailMerge.RemoveEmptyGroup = True
            wordDocument.MailMerge.RemoveEmptyParagraphs = True
            wordDocument.MailMerge.ClearFields = True

            wordDocument.MailMerge.MappedFields.Clear()

            'Schema2_ER
            Dim datasources_replace As New ArrayList
            Dim dsPD_schema2_ER As New DataSet

            dsPD_schema2_ER.Tables.Add("Schema2_ER")

            ' Column order here defines the positional order of the row array further down.
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("6Nuova", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("6Ristrutturazione", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("6Nessuno", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("DescrizioneFERACS", GetType(String))

            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("QpW_ren", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("QpW_tot", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("QrW", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("QrW_Verifica", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("62BIO", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("62TRA", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("62PDCRen", GetType(String))
            dsPD_schema2_ER.Tables("Schema2_ER").Columns.Add("62PDCNRen", GetType(String))

            datasources_replace.Clear()
            Dim dse2 As New DictionaryEntry("Schema2_ER", String.Empty)
            datasources_replace.Add(dse2)

            If intervento_senza_impianto Then
                ' One row of twelve empty strings is still added, so the group is merged and its
                ' fields come out blank.
                dsPD_schema2_ER.Tables("Schema2_ER").Rows.Add(New Object() {"", "", "", "", "", "", "", "", "", "", "", ""})
            Else

                ' Each text value is read from dizionario through GetField, using the same key as
                ' its column name and passing "" as the third argument.
                Dim nuova_costruzione As String = GetField("6Nuova", dizionario, "")
                Dim Ristrutturazione_importante_secondo_livello As String = GetField("6Ristrutturazione", dizionario, "")
                Dim nessuno_interventi As String = GetField("6Nessuno", dizionario, "")

                Dim Certificazione_Obbligatoria_In_Base_Art_6 As String = GetField("DescrizioneFERACS", dizionario, "")

                ' Both values are divided by 3.6 and shown with two decimals. For example, 72
                ' becomes "20.00".
                Dim QP_H_ren As String = (risultati_2013.Qp_W_ren / 3.6).ToString("N2")
                Dim QP_H_tot As String = (risultati_2013.Qp_W_tot / 3.6).ToString("N2")
                ' The CENED2 result is used when the project was calculated with that engine, and
                ' QrW is used otherwise. For example, 1234.56 is shown as 1,234.6 under the
                ' "#,##0.0" pattern.
                Dim QR As String = Format(IIf(p_prog.IsCalcolatoMotoreCENED2, risultati_2013.QrW_CENED2, risultati_2013.QrW), "#,##0.0")

                Dim dicitura_QR_sup_QR_lim As String = ""
                ' The same engine choice feeds the comparison. A value equal to LIMITE_QrW_Minima
                ' still counts as verified because the test is >=.
                If IIf(p_prog.IsCalcolatoMotoreCENED2, risultati_2013.QrW_CENED2, risultati_2013.QrW) >= md_VerificheDiLegge.LIMITE_QrW_Minima Then
                    dicitura_QR_sup_QR_lim = "Verificato"
                Else
                    dicitura_QR_sup_QR_lim = "Non verificato"
                End If

                Dim dicitura_62BIO_sup_62BIO_min As String = GetField("62BIO", dizionario, "")
                Dim dicitura_62TRA_sup_62TRA_min As String = GetField("62TRA", dizionario, "")
                Dim dicitura_PDC_Rinnovabili As String = GetField("62PDCRen", dizionario, "")
                Dim dicitura_PDC_NONRinnovabili As String = GetField("62PDCNRen", dizionario, "")

                ''inserisco dati 
                dsPD_schema2_ER.Tables("Schema2_ER").Rows.Add(New Object() {nuova_costruzione, Ristrutturazione_importante_secondo_livello, nessuno_interventi, Certificazione_Obbligatoria_In_Base_Art_6,
                           QP_H_ren, QP_H_tot, QR, dicitura_QR_sup_QR_lim, dicitura_62BIO_sup_62BIO_min,
                           dicitura_62TRA_sup_62TRA_min, dicitura_PDC_Rinnovabili, dicitura_PDC_NONRinnovabili})

            End If

            'execute nested group
            Call wordDocument.MailMerge.ExecuteNestedGroup(dsPD_schema2_ER, datasources_replace)

            'ricavo il numero di pdc
            '[tabella1]
            '- SPF
            '- SPFLim
            '- Verifica 62 (bool)
            Dim table_SPF_PDC As New DataSet

            ' A second table, merged separately below, lists one row per heat pump or hybrid
            ' generator.
            table_SPF_PDC.Tables.Add("PDC_SPF")

            table_SPF_PDC.Tables("PDC_SPF").Columns.Add("NomePDC", GetType(String))
            table_SPF_PDC.Tables("PDC_SPF").Columns.Add("Alimenta_PDC", GetType(String))
            table_SPF_PDC.Tables("PDC_SPF").Columns.Add("SPF", GetType(String))
            table_SPF_PDC.Tables("PDC_SPF").Columns.Add("SPF_Lim", GetType(String))
            table_SPF_PDC.Tables("PDC_SPF").Columns.Add("Ver_SPF", GetType(String))
            table_SPF_PDC.Tables("PDC_SPF").Columns.Add("ERES", GetType(String))

            datasources_replace.Clear()
            Dim dse3 As New DictionaryEntry("PDC_SPF", String.Empty)
            datasources_replace.Add(dse3)

            If intervento_senza_impianto Then

                ' Six empty strings keep the row shape in step with the six columns.
                table_SPF_PDC.Tables("PDC_SPF").Rows.Add(New Object() {"", "", "", "", "", ""})
            Else

                ' Each entry is a pipe-joined row of six fields, split back into columns at the
                ' end. A name or fuel containing '|' would shift the fields.
                Dim dizionario_righe As New List(Of String)
                Dim pdc_con_pomp_riscaldmento As Boolean

                ' Records the GUIDs of heating-plant generators that also serve hot water, so the
                ' hot-water pass does not add a second row for the same generator.
                Dim righe As New List(Of String)

                Dim numero_pdc As Integer = 0
                Dim QH_pompe As Double = 0

                ' Pass 1 scans the heating plants and pass 2 scans the hot-water plants. Pass 3
                ' has an empty case and does nothing.
                For index = 1 To 3
                    Select Case index
                        Case 1
                            For Each item In risultati_2013.CentraliTermiche_H
                                For index_H = 0 To item.generatori_XML.Count - 1
                                    ' The calculation entry is found in two steps: the XML
                                    ' generator's GUID leads to the DB record, and that record's
                                    ' ID leads to the calculation record.
                                    Dim DB_gen_H = item.generatori_DB.FindByGUID_XML(item.generatori_XML(index_H).GUID_XML)
                                    Dim CALCOLO_gen_H = item.generatori_CALCOLO.FindBy_ID_DB(DB_gen_H.ID)
                                    ' Only vapour-compression heat pumps and hybrid boilers
                                    ' produce a row. All other generator categories are skipped.
                                    If item.generatori_XML(index_H).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or item.generatori_XML(index_H).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA Then
                                        ' Only generators serving both heating and hot water are
                                        ' recorded. A heat pump serving heating alone is not in
                                        ' righe, so the hot-water pass does not skip it.
                                        If item.generatori_XML(index_H).Serve_H AndAlso item.generatori_XML(index_H).Serve_W Then
                                            righe.Add(item.generatori_XML(index_H).GUID_XML)
                                        End If

                                        numero_pdc += 1
                                        ' The pump total is reset for each generator, so every row
                                        ' carries only its own pump energy.
                                        QH_pompe = 0

                                        ' Useful seasonal output is summed across heating and hot
                                        ' water and becomes the numerator of SPF.
                                        Dim qout_est As Double = CALCOLO_gen_H.outH.Qgn_out_Stagionale + CALCOLO_gen_H.outW.Qgn_out_Stagionale
                                        'CALCOLO SPF 

                                        Dim limtieSPF As Double
                                        ' SPF first holds the seasonal input: electric input for
                                        ' compression heat pumps, or general input for the other
                                        ' category. The limit printed in the row is set in the
                                        ' same branch.
                                        If item.generatori_XML(index_H).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                                            'elettriche con bollitori separati primario
                                            CALCOLO_gen_H.SPF = CALCOLO_gen_H.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale + CALCOLO_gen_H.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                                            limtieSPF = 2.4999999999999996
                                        Else
                                            CALCOLO_gen_H.SPF = CALCOLO_gen_H.outH.Qgn_in_Stagionale + CALCOLO_gen_H.outW.Qgn_in_Stagionale
                                            'ad assorbimento
                                            limtieSPF = 1.15

                                        End If

                                        'faccio il rapporto 
                                        If CALCOLO_gen_H.SPF <> 0 Then
                                            ' When the input is nonzero, SPF is replaced by output
                                            ' over input; for example, 3000 / 1200 gives 2.5. When
                                            ' the input is zero, SPF stays 0.
                                            CALCOLO_gen_H.SPF = qout_est / CALCOLO_gen_H.SPF
                                        End If

                                        'metto le pompe del riscaldamento 
                                        If item.generatori_XML(index_H).Serve_H Then
                                            ' Pump energy is summed only for the services this
                                            ' generator serves. These reads go through
                                            ' generatori_CALCOLO.Item at the same position as the
                                            ' XML generator.
                                            QH_pompe += item.generatori_CALCOLO.Item(index_H).outH.Qos_POMPE_Stagionale
                                        End If

                                        If item.generatori_XML(index_H).Serve_W Then
                                            QH_pompe += item.generatori_CALCOLO.Item(index_H).outW.Qos_POMPE_Stagionale
                                        End If

                                        ' Only the first heat pump processed decides these marks,
                                        ' because the ContainsKey guard blocks later writes. An
                                        ' "X" under PDC_NOREN means both renewable primary-pump
                                        ' values were zero.
                                        If item.generatori_CALCOLO.Item(index_H).outH.Qos_POMPE_Primario_Stagionale_ren = 0 AndAlso item.generatori_CALCOLO.Item(index_H).outW.Qos_POMPE_Primario_Stagionale_ren = 0 Then
                                            If Not dizionario.ContainsKey("PDC_NOREN") Then
                                                ' dizionario is passed ByVal, but Dictionary is a
                                                ' reference type, so the caller's dictionary
                                                ' receives these keys.
                                                dizionario.Add("PDC_NOREN", "X")
                                                dizionario.Add("PDC_REN", " ")
                                            End If

                                        Else
                                            If Not dizionario.ContainsKey("PDC_NOREN") Then
                                                dizionario.Add("PDC_NOREN", " ")
                                                dizionario.Add("PDC_REN", "X")
                                            End If

                                        End If

                                        'conerto in kwh 
                                        QH_pompe = QH_pompe / 3.6
                                        ' Fields in order: name, fuel, SPF as "#,##0.00", the
                                        ' limit in its default Double text, "Sì" only when SPF is
                                        ' strictly greater than the limit, and pump energy after
                                        ' the division by 3.6 (for example, 36 becomes "10.00").
                                        dizionario_righe.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}", item.generatori_XML(index_H).NomeGeneratore, item.generatori_XML(index_H).Combustibile, Format(item.generatori_CALCOLO.Item(index_H).SPF, "#,##0.00"), limtieSPF, IIf(item.generatori_CALCOLO.Item(index_H).SPF > limtieSPF, "Sì", "No"), QH_pompe.ToString("N2")))

                                        If QH_pompe > 0 Then
                                            pdc_con_pomp_riscaldmento = True
                                        End If

                                    End If
                                Next
                            Next

                        Case 2
                            ' Repeats the heating-pass steps for the hot-water plants, but skips
                            ' generators already listed in righe.
                            For Each item In risultati_2013.CentraliTermiche_W
                                For index_W = 0 To item.generatori_XML.Count - 1
                                    Dim DB_gen_W = item.generatori_DB.FindByGUID_XML(item.generatori_XML(index_W).GUID_XML)
                                    Dim CALCOLO_gen_W = item.generatori_CALCOLO.FindBy_ID_DB(DB_gen_W.ID)
                                    If item.generatori_XML(index_W).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or item.generatori_XML(index_W).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA Then
                                        ' A GUID found in righe was already written in pass 1, so
                                        ' Continue moves on to the next generator.
                                        If righe.Contains(item.generatori_XML(index_W).GUID_XML) Then
                                            Continue For
                                        Else

                                            numero_pdc += 1
                                            QH_pompe = 0

                                            ' Output, SPF, limit, pump energy and the PDC marks
                                            ' are computed exactly as in pass 1.
                                            Dim qout_est As Double = CALCOLO_gen_W.outH.Qgn_out_Stagionale + CALCOLO_gen_W.outW.Qgn_out_Stagionale
                                            'CALCOLO SPF 

                                            Dim limtieSPF As Double
                                            If item.generatori_XML(index_W).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                                                'elettriche con bollitori separati primario
                                                CALCOLO_gen_W.SPF = CALCOLO_gen_W.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale + CALCOLO_gen_W.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                                                limtieSPF = 2.4999999999999996
                                            Else
                                                CALCOLO_gen_W.SPF = CALCOLO_gen_W.outH.Qgn_in_Stagionale + CALCOLO_gen_W.outW.Qgn_in_Stagionale
                                                'ad assorbimento
                                                limtieSPF = 1.15
                                            End If

                                            'faccio il rapporto 
                                            If CALCOLO_gen_W.SPF <> 0 Then
                                                CALCOLO_gen_W.SPF = qout_est / CALCOLO_gen_W.SPF
                                            End If

                                            If item.generatori_XML(index_W).Serve_H Then
                                                QH_pompe += item.generatori_CALCOLO.Item(index_W).outH.Qos_POMPE_Stagionale
                                            End If

                                            If item.generatori_XML(index_W).Serve_W Then
                                                QH_pompe += item.generatori_CALCOLO.Item(index_W).outW.Qos_POMPE_Stagionale
                                            End If

                                            If item.generatori_CALCOLO.Item(index_W).outH.Qos_POMPE_Primario_Stagionale_ren = 0 AndAlso item.generatori_CALCOLO.Item(index_W).outW.Qos_POMPE_Primario_Stagionale_ren = 0 Then
                                                If Not dizionario.ContainsKey("PDC_NOREN") Then
                                                    dizionario.Add("PDC_NOREN", "X")
                                                    dizionario.Add("PDC_REN", " ")
                                                End If

                                            Else
                                                If Not dizionario.ContainsKey("PDC_NOREN") Then
                                                    dizionario.Add("PDC_NOREN", " ")
                                                    dizionario.Add("PDC_REN", "X")
                                                End If

                                            End If

                                            'conerto in kwh 
                                            QH_pompe = QH_pompe / 3.6
                                            ' Uses the same six-field layout as pass 1, so both
                                            ' passes split identically below.
                                            dizionario_righe.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}", item.generatori_XML(index_W).NomeGeneratore, item.generatori_XML(index_W).Combustibile, Format(item.generatori_CALCOLO.Item(index_W).SPF, "#,##0.00"), limtieSPF, IIf(item.generatori_CALCOLO.Item(index_W).SPF > limtieSPF, "Sì", "No"), QH_pompe.ToString("N2")))

                                            If QH_pompe > 0 Then
                                                pdc_con_pomp_riscaldmento = True
                                            End If
                                        End If

                                    End If
                                Next
                            Next

                        ' No plant list is scanned for this value.
                        Case 3

                    End Select

                    pdc_con_pomp_riscaldmento = QH_pompe > 0

                Next

                'righe
                For index_riga = 0 To dizionario_righe.Count - 1
                    ' Each stored row is split back into the six columns. If no heat pump or
                    ' hybrid generator was found, no rows are added and the group has no data to
                    ' merge.
                    Dim dati_riga = dizionario_righe.Item(index_riga).Split("|"c)
                    table_SPF_PDC.Tables("PDC_SPF").Rows.Add(New Object() {dati_riga(0), dati_riga(1), dati_riga(2), dati_riga(3), dati_riga(4), dati_riga(5)})

                Next

            End If

            'execute nested group
            Call wordDocument.MailMerge.ExecuteNestedGroup(table_SPF_PDC, datasources_replace)
        End If

        'salvo il documento compilato nel prodotto dato 
        wordDocument.Save(TemplateLavoro)

        'chiudo il woprd 
        wordDocument.Close()

    End Sub

    ''' <summary>
    ''' Fills the chapter 7 template at TemplateLavoro with the DEROGHENORMA text from dizionario.
    ''' The same template is used for every schema value, and UI and schema are not read here.
    ''' </summary>
    Public Sub stampaCap7(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, ByVal schema As Byte)

        ' Failing statements are skipped, so a missing template leaves the later Open, merge and
        ' Save calls to fail in turn without raising an error.
        On Error Resume Next

        'Copio il file template all'interno della cartella corrente
        Dim templateTEST As String = Path.Combine(Programma.Folder_Templates, "L10_Schema123_CAP_07_sf.doc")
        ' Overwrite is True, so any earlier output at TemplateLavoro is replaced before the merge.
        File.Copy(templateTEST, TemplateLavoro, True)

        'Open the Word document in OpenTemplate mode. 
        Dim document As New WordDocument

        document.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        'Set the options to remove the empty groups and to clear the empty field.
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True

        document.MailMerge.MappedFields.Clear()

        Dim datasources_replace As New ArrayList
        Dim dsPD_schema2_cap07 As New DataSet

        ' The table name is also the DictionaryEntry key below and must match the template's group
        ' region.
        dsPD_schema2_cap07.Tables.Add("Schema2_CAP07")

        dsPD_schema2_cap07.Tables("Schema2_CAP07").Columns.Add("DerogheNorma", GetType(String))


        datasources_replace.Clear()
        Dim dse2 As New DictionaryEntry("Schema2_CAP07", String.Empty)
        datasources_replace.Add(dse2)

        Dim deroghe As String = String.Empty
        ' An absent key leaves an empty string, which prints as a blank field rather than causing
        ' an error.
        If dizionario.ContainsKey("DEROGHENORMA") Then
            deroghe = dizionario("DEROGHENORMA")
        End If

        ' A single row with one value feeds the group's only merge field.
        dsPD_schema2_cap07.Tables("Schema2_CAP07").Rows.Add(New Object() {deroghe})

        'execute nested group
        Call document.MailMerge.ExecuteNestedGroup(dsPD_schema2_cap07, datasources_replace)

        ''salvo il documento compilato nel prodotto dato 
        document.Save(TemplateLavoro)

        'chiudo il woprd 
        document.Close()

    End Sub

End Class
