' Builds chapters 9 and 10 of a report by copying a Word template to the working path, filling
' DataSet tables and merging each table into the template's region of the same name with the DocIO
' library. Chapter 9 runs only for schema 1, and which of its two check sections gets a row
' depends on p_prog.DataDIA_DLgs199. Values flow from the law checks for the certification GUID,
' from risultati_2013 and from the caller's dictionary. The heat pump loop also writes PDC_REN and
' PDC_NOREN into that dictionary, and the Schema1_ER row is patched afterwards to pick them up.
' Chapter 10 reads only dictionary fields plus a few threshold checks computed on them.
Imports System.IO

Imports TERMOLOG.Archivi
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO.ReportWriter
Imports System.Collections.Generic
Imports TERMOLOG.VerificheDiLegge

Partial Public Class clStampaL10_sf


#Region "Cap 09 Energie Rinnovabili"

    ''' <summary>
    ''' Fills chapter 9 into TemplateLavoro. Each table is merged only after its rows are complete,
    ''' so the Schema1_ER merge waits until the heat pump loop has set the PDC flags. The Save and
    ''' Close at the end run for every schema value.
    ''' </summary>
    Public Sub stampaCap9_ER(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal UI As Edificio.UnitàImmobiliare, ByVal risultati_2013 As clCertificazione_OUTPUT, PHVpotenzaEffettiva As Double, PHVsLorda As Double, ByVal schema As Byte)
        ' Any runtime error skips to the next statement, so a failure part way through still
        ' reaches the Save and Close at the end.
        On Error Resume Next
        Dim objDoc As New WordDocument()

        If schema = 1 Then

            Dim TemplateBase As String
            TemplateBase = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema1_CAP_09_ER_sf.doc")
            ' The copy overwrites any existing file at TemplateLavoro, so every call starts from a
            ' fresh template.
            System.IO.File.Copy(TemplateBase, TemplateLavoro, True)

            Dim Vdl As clVerificheLegge90
            ' Vdl supplies the DLgs 28 and DLgs 199 check results that the 9.1 and 9.2 sections
            ' read through ElementiVerificati(0).
            Vdl = VerificheLegge90(risultati_2013.GUID_Certificazione)

            Dim EsitoComplessivo As String
            EsitoComplessivo = "-"

            objDoc.Open(TemplateLavoro, FormatType.Doc)

            ' With RemoveEmptyGroup set, a region whose table has no rows is dropped from the
            ' output. This is how the unused 9.1 or 9.2 section disappears, because only one of
            ' the two tables gets a row.
            objDoc.MailMerge.RemoveEmptyGroup = True
            objDoc.MailMerge.RemoveEmptyParagraphs = True
            objDoc.MailMerge.ClearFields = True
            objDoc.MailMerge.MappedFields.Clear()

            Dim newGroup As ArrayList

#Region "9.1 - 9.3 Solare Termico"

            Dim ds_cap91 As New DataSet()
            ' The table name must match the group name in the template, or the merge finds no
            ' region to fill.
            ds_cap91.Tables.Add("CancellaDGR2020")

            ds_cap91.Tables("CancellaDGR2020").Columns.Add("Qrw_h_c", GetType(String))
            ds_cap91.Tables("CancellaDGR2020").Columns.Add("Qr_w_h_c_lim", GetType(String))

            ds_cap91.Tables("CancellaDGR2020").Columns.Add("PFoto", GetType(String))
            ds_cap91.Tables("CancellaDGR2020").Columns.Add("PFotomin", GetType(String))

            ds_cap91.Tables("CancellaDGR2020").Columns.Add("EPglTOT", GetType(String))
            ds_cap91.Tables("CancellaDGR2020").Columns.Add("EPglTOT_lim", GetType(String))

            ds_cap91.Tables("CancellaDGR2020").Columns.Add("Verifica9_3", GetType(String))

            newGroup = New ArrayList()
            newGroup.Clear()

            ' The same newGroup list is cleared and refilled before each merge, so it holds only
            ' the group being merged at that moment.
            Dim newGroupDict As DictionaryEntry = New DictionaryEntry("CancellaDGR2020", String.Empty)
            newGroup.Add(newGroupDict)

            ' c2, c3 and c4 are filled in either the 9.1 branch or the 9.2 branch, and the
            ' Schema1_ER row reads them later as Pfoto, PFotomin and VerificaPFoto. They stay
            ' empty strings when neither branch sets them.
            Dim c2, c3, c4 As String
            c2 = ""
            c3 = ""
            c4 = ""

            Dim c1 As String
            ' Uses the CENED2 result when p_prog.IsCalcolatoMotoreCENED2 is set and the plain Qrgl
            ' otherwise. c1 is formatted to one decimal, so 52.46 becomes "52.5". It is used in
            ' both the 9.1 row and the Schema1_ER row.
            c1 = Format(IIf(p_prog.IsCalcolatoMotoreCENED2, risultati_2013.Qrgl_CENED2, risultati_2013.Qrgl), "#,##0.0")

            ' This section gets a row only when DataDIA_DLgs199 is False. Otherwise its table
            ' stays empty and the region is removed.
            If (p_prog.DataDIA_DLgs199 = False) Then

                Dim QrGL_lim As String
                ' The numeric limit is converted to a string without the format pattern used for
                ' the value next to it.
                QrGL_lim = LIMITE_QrGL_Minima

                Dim EPgl As String
                EPgl = Vdl.Dlgs_28_Epi.ElementiVerificati(0).Valore.ToString("N2")

                Dim EPgl_lim As String
                EPgl_lim = Vdl.Dlgs_28_Epi.ElementiVerificati(0).Limite.ToString("N2")

                c2 = Format(PHVpotenzaEffettiva, "#,##0.00")

                ' Without any photovoltaic panels on p_ed, the minimum power column shows "-"
                ' instead of a computed limit.
                c3 = IIf(p_ed.SolariFotovoltaici.Count > 0, Format(LIMITE_Legge90_PotenzaMinima_PHV(PHVsLorda, risultati_2013.GUID_Certificazione), "#,##0.00"), "-")

                ' Three outcomes are possible. A failed check (VerificaOK False) or a missing
                ' result gives "-". Otherwise the check gives "Verificato" or "Non verificato"
                ' depending on Verificato.
                If Not IsNothing(Vdl.Dlgs_28_Epi.ElementiVerificati) AndAlso Vdl.Dlgs_28_Epi.ElementiVerificati.Count > 0 AndAlso Vdl.Dlgs_28_Epi.ElementiVerificati(0).VerificaOK Then
                    If Vdl.Dlgs_28_Epi.ElementiVerificati(0).Verificato Then
                        EsitoComplessivo = "Verificato"
                    Else
                        EsitoComplessivo = "Non verificato"
                    End If
                Else
                    EsitoComplessivo = "-"
                End If
                ' Arguments follow column order: c1 to Qrw_h_c, QrGL_lim to Qr_w_h_c_lim, c2 to
                ' PFoto, c3 to PFotomin, then EPgl, EPgl_lim and the outcome to Verifica9_3.
                ds_cap91.Tables("CancellaDGR2020").Rows.Add(c1, QrGL_lim, c2, c3, EPgl, EPgl_lim, EsitoComplessivo)

            End If

            objDoc.MailMerge.ExecuteNestedGroup(ds_cap91, newGroup)

#End Region

#Region "9.2 - Domada coperta da FER (DM 26/06/2009 + DM 10/2015)"

            Dim ds_cap92 As New DataSet()
            ds_cap92.Tables.Add("CancellaDGR2022")


            ds_cap92.Tables("CancellaDGR2022").Columns.Add("EPHWC_nren", GetType(String))
            ds_cap92.Tables("CancellaDGR2022").Columns.Add("EPHWC_nren_limite", GetType(String))

            ds_cap92.Tables("CancellaDGR2022").Columns.Add("Verifica9_3", GetType(String))

            newGroup.Clear()

            Dim newGroupDict2 As DictionaryEntry = New DictionaryEntry("CancellaDGR2022", String.Empty)
            newGroup.Add(newGroupDict2)

            ' Mirrors the 9.1 branch under the opposite condition, so exactly one of the two
            ' regions keeps content.
            If (p_prog.DataDIA_DLgs199 = True) Then

                ' When DLgs 199 has no energy results, a row of dashes is still added, so the
                ' region stays in the document instead of being removed.
                If Not IsNothing(Vdl.Dlgs_199_Epi.ElementiVerificati) AndAlso Vdl.Dlgs_199_Epi.ElementiVerificati.count > 0 Then

                    Dim EPHWC_nren, EPHWC_nren_limite As String

                    EPHWC_nren = Format(Vdl.Dlgs_199_Epi.ElementiVerificati(0).Valore, "#,##0.00")
                    EPHWC_nren_limite = Format(Vdl.Dlgs_199_Epi.ElementiVerificati(0).Limite, "#,##0.00")

                    If Vdl.Dlgs_199_Epi.ElementiVerificati(0).VerificaOK Then
                        If Vdl.Dlgs_199_Epi.ElementiVerificati(0).Verificato Then
                            EsitoComplessivo = "Verificato"
                        Else
                            EsitoComplessivo = "Non verificato"
                        End If
                    Else
                        EsitoComplessivo = "-"
                    End If

                    ds_cap92.Tables("CancellaDGR2022").Rows.Add(EPHWC_nren, EPHWC_nren_limite, EsitoComplessivo)

                Else

                    ds_cap92.Tables("CancellaDGR2022").Rows.Add("-", "-", "-")

                End If

                ' The photovoltaic results go into c2, c3 and c4 rather than into ds_cap92. They
                ' reach the document only through the Schema1_ER row. Without results the three
                ' keep their empty initial values.
                If Not IsNothing(Vdl.Dlgs_199_Phv.ElementiVerificati) AndAlso Vdl.Dlgs_199_Phv.ElementiVerificati.count > 0 Then

                    c2 = Format(Vdl.Dlgs_199_Phv.ElementiVerificati(0).Valore, "#,##0.00")
                    c3 = Format(Vdl.Dlgs_199_Phv.ElementiVerificati(0).Limite, "#,##0.00")

                    If Vdl.Dlgs_199_Phv.ElementiVerificati(0).VerificaOK Then
                        If Vdl.Dlgs_199_Phv.ElementiVerificati(0).Verificato Then
                            c4 = "Verificato"
                        Else
                            c4 = "Non verificato"
                        End If
                    Else
                        c4 = "-"
                    End If

                End If

            End If


            objDoc.MailMerge.ExecuteNestedGroup(ds_cap92, newGroup)

#End Region

#Region "Schema1 - ER"

            Dim ds_schema1_ER As New DataSet()

            ds_schema1_ER.Tables.Add("Schema1_ER")

            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("9_0", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("9_1", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("9_2", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("DescrizioneFERACS", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("QpW_ren", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("QpW_tot", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("QrW", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("QrW_Verifica", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("DescrizioneFER912", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("QpH_C_W_ren", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("QpH_C_W_tot", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("Qrw_h_c", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("Qr_Verifica", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("912_1", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("912_2", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("913Descrizione", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("Pfoto", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("PFotomin", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("914Bio", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("914Bio2", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("PDC_REN", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("PDC_NOREN", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("921Descrizione", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("VerificaPFoto", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("922Descrizione", GetType(String))
            ds_schema1_ER.Tables("Schema1_ER").Columns.Add("93Descrizione", GetType(String))

            newGroup.Clear()

            Dim newGroupDict3 As DictionaryEntry = New DictionaryEntry("Schema1_ER", String.Empty)
            newGroup.Add(newGroupDict3)

            Dim c5, c6, c7, c8, c10, c11, c12, c13 As String

            ' The fields from here on are copied as text from the caller's dictionary by key.
            c5 = GetField("9_0", dizionario, "")
            c6 = GetField("9_1", dizionario, "")
            c7 = GetField("9_2", dizionario, "")
            c8 = GetField("DescrizioneFERACS", dizionario, "")

            ' Both energy figures are divided by 3.6 and shown with two decimals, so 72 becomes
            ' "20.00".
            c10 = (risultati_2013.Qp_W_ren / 3.6).ToString("N2")
            c11 = (risultati_2013.Qp_W_tot / 3.6).ToString("N2")

            c12 = Format(IIf(p_prog.IsCalcolatoMotoreCENED2, risultati_2013.QrW_CENED2, risultati_2013.QrW), "#,##0.0")
            ' IIf evaluates both branches, so both QrW values are read either way. The test is
            ' inclusive: with a limit of 50, a value of exactly 50 gives "Verificato".
            c13 = IIf(IIf(p_prog.IsCalcolatoMotoreCENED2, risultati_2013.QrW_CENED2, risultati_2013.QrW) >= LIMITE_QrW_Minima, "Verificato", "Non verificato")


            Dim c101 As String = GetField("DescrizioneFER912", dizionario, "")
            ' Adds the cooling, heating and hot water renewable parts, each divided by 3.6. For
            ' example, 36 + 18 + 18 gives 10 + 5 + 5 = "20.00". The total in the next line uses
            ' the same pattern.
            Dim c102 As String = Format((risultati_2013.Qp_C_ren / 3.6) + (risultati_2013.Qp_H_ren / 3.6) + (risultati_2013.Qp_W_ren / 3.6), "#,##0.00")
            Dim c203 As String = Format((risultati_2013.Qp_C_tot / 3.6) + (risultati_2013.Qp_H_tot / 3.6) + (risultati_2013.Qp_W_tot / 3.6), "#,##0.00")
            ' Same inclusive test as QrW, on the Qrgl value already shown in c1.
            Dim c105_1 As String = IIf(IIf(p_prog.IsCalcolatoMotoreCENED2, risultati_2013.Qrgl_CENED2, risultati_2013.Qrgl) >= LIMITE_QrGL_Minima, "Verificato", "Non verificato")
            Dim c106 As String = GetField("912_1", dizionario, "")
            Dim c107 As String = GetField("912_2", dizionario, "")
            Dim c108 As String = GetField("913Descrizione", dizionario, "")

            Dim c109 As String
            c109 = GetField("914Bio", dizionario, "")

            Dim c110 As String
            c110 = GetField("914Bio2", dizionario, "")

            Dim c111 As String
            ' These two reads happen before the heat pump loop adds the keys, so they can be empty
            ' here. The row is patched after the loop.
            c111 = GetField("PDC_REN", dizionario, "")

            Dim c112 As String
            c112 = GetField("PDC_NOREN", dizionario, "")

            Dim c113 As String = GetField("921Descrizione", dizionario, "")


            ' When effective power is positive, this overrides any c4 set in the DLgs 199 branch.
            ' The comparison is strict, so a power of 3.00 against a limit of 3.00 gives "Non
            ' Verificato".
            If PHVpotenzaEffettiva > 0 Then
                c4 = IIf(PHVpotenzaEffettiva > LIMITE_Legge90_PotenzaMinima_PHV(PHVsLorda, risultati_2013.GUID_Certificazione), "Verificato", "Non Verificato")
            End If

            Dim c114 As String
            c114 = GetField("922Descrizione", dizionario, "")

            Dim c115 As String
            c115 = GetField("93Descrizione", dizionario, "")

            ' The argument order maps c1 to Qrw_h_c, c105_1 to Qr_Verifica, c2 and c3 to Pfoto and
            ' PFotomin, c111 and c112 to PDC_REN and PDC_NOREN, and c4 to VerificaPFoto. Changing
            ' the column order requires changing this list too.
            ds_schema1_ER.Tables("Schema1_ER").Rows.Add(c5, c6, c7, c8, c10, c11, c12, c13, c101, c102, c203, c1, c105_1, c106, c107, c108, c2, c3, c109, c110, c111, c112, c113, c4, c114, c115)

#End Region

#Region "Pdc"

            Dim ds_sch1_pdc As New DataSet()

            ds_sch1_pdc.Tables.Add("Ver_pdc")

            ds_sch1_pdc.Tables("Ver_pdc").Columns.Add("PDC", GetType(String))
            ds_sch1_pdc.Tables("Ver_pdc").Columns.Add("Alimentazione_PDC", GetType(String))
            ds_sch1_pdc.Tables("Ver_pdc").Columns.Add("SPF_PDC", GetType(String))
            ds_sch1_pdc.Tables("Ver_pdc").Columns.Add("SPF_LIM_PDC", GetType(String))
            ds_sch1_pdc.Tables("Ver_pdc").Columns.Add("VER_PDC", GetType(String))
            ds_sch1_pdc.Tables("Ver_pdc").Columns.Add("ERES_PDC", GetType(String))
            newGroup.Clear()

            Dim newGroupDict4 As DictionaryEntry = New DictionaryEntry("Ver_pdc", String.Empty)
            newGroup.Add(newGroupDict4)

            ' Each heat pump becomes one pipe-joined string here and is split into a Ver_pdc row
            ' after the loop. A '|' inside a generator name or fuel would shift the later columns.
            Dim listpdc As Generic.List(Of String)
            listpdc = New Generic.List(Of String)

            Dim conta As Integer
            Dim potAux As Double  'potenza ausiliari
            Dim verPDC As Boolean

            ' Pass 1 scans the heating plants and pass 2 the hot water plants; pass 3 does
            ' nothing. conta, potAux and verPDC are declared outside the loop, so their values
            ' carry from one pass to the next.
            For q As Integer = 1 To 3
                Dim da As clGeneratore_DB
                Dim ca As clGeneratore_Calcolo_2013
                Select Case q
                    Case 1
                        For Each ct In risultati_2013.CentraliTermiche_H
                            For i = 0 To ct.generatori_XML.Count - 1
                                ' The XML generator leads by GUID to its DB record, and that
                                ' record's ID leads to its calculation record ca.
                                da = ct.generatori_DB.FindByGUID_XML(ct.generatori_XML(i).GUID_XML)
                                ca = ct.generatori_CALCOLO.FindBy_ID_DB(da.ID)
                                ' Only absorption and vapour compression heat pumps are reported.
                                ' Every other generator category is skipped.
                                If ct.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or ct.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                                    conta += 1
                                    potAux = 0.0
                                    ' Seasonal output adds the heating and hot water parts. The
                                    ' input chosen below depends on the category: electric pump or
                                    ' generator input for absorption units, Qgn_in for compression
                                    ' units.
                                    Dim Qgn_out_S As Double = ca.outH.Qgn_out_Stagionale + ca.outW.Qgn_out_Stagionale
                                    Dim limPdc As Double = 0.0
                                    Select Case ct.generatori_XML(i).categoria
                                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                                            ca.SPF = ca.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale + ca.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                                            ' The absorption threshold is 1.15 / 0.46, about 2.5,
                                            ' against 1.15 for compression units.
                                            limPdc = 1.15 / 0.46
                                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                            ca.SPF = ca.outH.Qgn_in_Stagionale + ca.outW.Qgn_in_Stagionale
                                            limPdc = 1.15
                                    End Select
                                    ' ca.SPF first holds the input sum and is then replaced by
                                    ' output over input; for example 300 / 100 gives 3. When the
                                    ' input is zero, no division happens and SPF stays 0.
                                    If ca.SPF <> 0.0 Then ca.SPF = Qgn_out_S / ca.SPF
                                    ' potAux is reset for each heat pump and adds the pump energy
                                    ' only for the services the generator serves (H, W or both).
                                    ' It is divided by 3.6 afterwards.
                                    If ct.generatori_XML(i).Serve_H = True Then
                                        potAux += ct.generatori_CALCOLO(i).outH.Qos_POMPE_Stagionale
                                    End If
                                    If ct.generatori_XML(i).Serve_W = True Then
                                        potAux += ct.generatori_CALCOLO(i).outW.Qos_POMPE_Stagionale
                                    End If
                                    ' PDC_NOREN is marked when both the heating and hot water
                                    ' primary pump renewable values are zero; otherwise PDC_REN is
                                    ' marked.
                                    If ct.generatori_CALCOLO(i).outH.Qos_POMPE_Primario_Stagionale_ren = 0 AndAlso ct.generatori_CALCOLO(i).outW.Qos_POMPE_Primario_Stagionale_ren = 0 Then
                                        ' PDC_NOREN and PDC_REN are only added by the first heat
                                        ' pump found, and later ones never change them. These keys
                                        ' are read again into the Schema1_ER row after this loop,
                                        ' and they also reach later readers of the caller's
                                        ' dictionary.
                                        If dizionario.ContainsKey("PDC_NOREN") = False Then
                                            dizionario.Add("PDC_NOREN", "X")
                                            dizionario.Add("PDC_REN", " ")
                                        End If
                                    Else
                                        If dizionario.ContainsKey("PDC_NOREN") = False Then
                                            dizionario.Add("PDC_NOREN", " ")
                                            dizionario.Add("PDC_REN", "X")
                                        End If
                                    End If
                                    potAux /= 3.6
                                    Dim lg = ct.generatori_XML(i)
                                    ' Fields follow the Ver_pdc column order. SPF is formatted to
                                    ' two decimals, while limPdc is written with default Double
                                    ' formatting. The outcome is "Sì" only when SPF is strictly
                                    ' above the limit.
                                    listpdc.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}", lg.NomeGeneratore, lg.Combustibile, Format((ct.generatori_CALCOLO(i).SPF), "#,##0.00"), limPdc, IIf(ct.generatori_CALCOLO(i).SPF > limPdc, "Sì", "No"), potAux.ToString("N2")))
                                    lg = Nothing
                                    If potAux > 0 Then verPDC = True
                                End If

                            Next
                        Next
                    Case 2
                        ' Same processing as pass 1, applied to the hot water plants. A heat pump
                        ' here adds its own Ver_pdc line.
                        For Each ct In risultati_2013.CentraliTermiche_W
                            For i = 0 To ct.generatori_XML.Count - 1
                                da = ct.generatori_DB.FindByGUID_XML(ct.generatori_XML(i).GUID_XML)
                                ca = ct.generatori_CALCOLO.FindBy_ID_DB(da.ID)
                                If ct.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or ct.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                                    conta += 1
                                    potAux = 0.0
                                    Dim Qgn_out_S As Double = ca.outH.Qgn_out_Stagionale + ca.outW.Qgn_out_Stagionale
                                    Dim limPdc As Double = 0.0
                                    Select Case ct.generatori_XML(i).categoria
                                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                                            ca.SPF = ca.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale + ca.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                                            limPdc = 1.15 / 0.46
                                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                            ca.SPF = ca.outH.Qgn_in_Stagionale + ca.outW.Qgn_in_Stagionale
                                            limPdc = 1.15
                                    End Select
                                    If ca.SPF <> 0.0 Then ca.SPF = Qgn_out_S / ca.SPF
                                    If ct.generatori_XML(i).Serve_H = True Then
                                        potAux += ct.generatori_CALCOLO(i).outH.Qos_POMPE_Stagionale
                                    End If
                                    If ct.generatori_XML(i).Serve_W = True Then
                                        potAux += ct.generatori_CALCOLO(i).outW.Qos_POMPE_Stagionale
                                    End If
                                    If ct.generatori_CALCOLO(i).outH.Qos_POMPE_Primario_Stagionale_ren = 0 AndAlso ct.generatori_CALCOLO(i).outW.Qos_POMPE_Primario_Stagionale_ren = 0 Then
                                        ' The PDC flags are shared with pass 1, so whichever heat
                                        ' pump is reached first across both passes decides them.
                                        If dizionario.ContainsKey("PDC_NOREN") = False Then
                                            dizionario.Add("PDC_NOREN", "X")
                                            dizionario.Add("PDC_REN", " ")
                                        End If
                                    Else
                                        If dizionario.ContainsKey("PDC_NOREN") = False Then
                                            dizionario.Add("PDC_NOREN", " ")
                                            dizionario.Add("PDC_REN", "X")
                                        End If
                                    End If
                                    potAux /= 3.6
                                    Dim lg = ct.generatori_XML(i)
                                    listpdc.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}", lg.NomeGeneratore, lg.Combustibile, Format((ct.generatori_CALCOLO(i).SPF), "#,##0.00"), limPdc, IIf(ct.generatori_CALCOLO(i).SPF > limPdc, "Sì", "No"), potAux.ToString("N2")))
                                    lg = Nothing
                                    If potAux > 0 Then verPDC = True
                                End If

                            Next
                        Next
                    Case 3
                End Select
                ' After each pass, verPDC is reset from the potAux of the last heat pump processed
                ' so far, since potAux is not cleared between passes.
                verPDC = potAux > 0
            Next
            For i = 0 To listpdc.Count - 1
                ' Split yields six parts, one for each column.
                Dim s() As String = listpdc(i).Split("|")
                ds_sch1_pdc.Tables("Ver_pdc").Rows.Add(s(0), s(1), s(2), s(3), s(4), s(5))
            Next
            ' Row 0 is the only row in Schema1_ER. Rewriting these two cells picks up the flags
            ' the loop added after c111 and c112 were read.
            ds_schema1_ER.Tables("Schema1_ER").Rows(0)("PDC_REN") = GetField("PDC_REN", dizionario, "")
            ds_schema1_ER.Tables("Schema1_ER").Rows(0)("PDC_NOREN") = GetField("PDC_NOREN", dizionario, "")
            newGroup.Clear()
            ' The Schema1_ER merge waits until after the loop so the patched flags are included.
            ' The Ver_pdc merge follows; with no heat pumps its table is empty and the region is
            ' removed.
            newGroup.Add(newGroupDict3)
            objDoc.MailMerge.ExecuteNestedGroup(ds_schema1_ER, newGroup)
            newGroup.Clear()
            newGroup.Add(newGroupDict4)
            objDoc.MailMerge.ExecuteNestedGroup(ds_sch1_pdc, newGroup)
#End Region

        End If

        ' For schema values other than 1, no template was copied or opened before this save.
        objDoc.Save(TemplateLavoro)
        objDoc.Close()

    End Sub

    ''' <summary>
    ''' Fills chapter 10 from dictionary fields alone. Unlike chapter 9, the template copy and merge
    ''' run whatever the value of schema.
    ''' </summary>
    Public Sub stampaCap10_ER(ByRef TemplateLavoro As String, ByVal dizionario As Dictionary(Of String, String), ByVal UI As Edificio.UnitàImmobiliare, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal schema As Byte)
        ' Errors are skipped the same way as in chapter 9, so the document is still saved and
        ' closed after a failure.
        On Error Resume Next

        'copio il _TEMPLATES alla posizione e col nome TemplateLavoro
        Dim TemplateBase As String
        TemplateBase = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "L10_Schema1_CAP_10_ER_sf.doc")
        System.IO.File.Copy(TemplateBase, TemplateLavoro, True)

        Dim objDoc As New WordDocument()

        objDoc.Open(TemplateLavoro, FormatType.Doc)

        ' Same merge settings as chapter 9: regions or paragraphs left empty are removed and
        ' unmerged fields are cleared.
        objDoc.MailMerge.RemoveEmptyGroup = True
        objDoc.MailMerge.RemoveEmptyParagraphs = True
        objDoc.MailMerge.ClearFields = True
        objDoc.MailMerge.MappedFields.Clear()

        Dim newGroup As ArrayList
        newGroup = New ArrayList()

        Dim newGroupDict As DictionaryEntry

#Region "Schema1 - ER"

        Dim ds_schema1_ER As New DataSet()

        ds_schema1_ER.Tables.Add("Schema1_ER")

        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("nores", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("noresPosti", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("noresRicarica", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("verificaRicarica_nores", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("noresCanalizzazioni", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("verificaCanalizzazioni_nores", GetType(String))

        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("res", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("resPosti", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("resRicarica", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("verificaRicarica_res", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("resCanalizzazioni", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("verificaCanalizzazioni_res", GetType(String))

        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("piccoleImprese", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("microsistema", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("costo", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("edPubblico", GetType(String))
        ds_schema1_ER.Tables("Schema1_ER").Columns.Add("descImpianto", GetType(String))

        newGroup.Clear()

        ' The group name must match the "Schema1_ER" region in the chapter 10 template.
        newGroupDict = New DictionaryEntry("Schema1_ER", String.Empty)
        newGroup.Add(newGroupDict)

        Dim nores As String
        Dim noresPosti As String
        Dim noresRicarica As String
        Dim verificaRicarica_nores As String
        Dim noresCanalizzazioni As String
        Dim verificaCanalizzazioni_nores As String
        Dim res As String
        Dim resPosti As String
        Dim resRicarica As String
        Dim verificaRicarica_res As String
        Dim resCanalizzazioni As String
        Dim verificaCanalizzazioni_res As String
        Dim piccoleImprese As String
        Dim microsistema As String
        Dim costo As String
        Dim edPubblico As String
        Dim descImpianto As String

        nores = GetField("nores", dizionario, "")
        noresPosti = GetField("noresPosti", dizionario, "")
        noresRicarica = GetField("noresRicarica", dizionario, "")
        ' Val reads the leading number of the text. An empty field gives 0, which gives "NO", and
        ' "1,5" reads as 1, because Val stops at the comma.
        verificaRicarica_nores = IIf(Val(noresRicarica) >= 1, "SI", "NO")
        noresCanalizzazioni = GetField("noresCanalizzazioni", dizionario, "")
        ' For the non-residential case, charging ducts must cover at least one fifth of the
        ' parking spaces. With 20 spaces, 4 gives "SI" and 3 gives "NO". An empty space count
        ' gives a limit of 0, so any count passes.
        verificaCanalizzazioni_nores = IIf(Val(noresCanalizzazioni) >= Val(noresPosti) / 5, "SI", "NO")
        res = GetField("res", dizionario, "")
        resPosti = GetField("resPosti", dizionario, "")
        resRicarica = GetField("resRicarica", dizionario, "")
        verificaRicarica_res = IIf(Val(resRicarica) >= 1, "SI", "NO")
        resCanalizzazioni = GetField("resCanalizzazioni", dizionario, "")
        ' The residential duct check needs only one duct, whatever the number of spaces, unlike
        ' the one-fifth rule used for the non-residential case.
        verificaCanalizzazioni_res = IIf(Val(resCanalizzazioni) >= 1, "SI", "NO")
        piccoleImprese = GetField("piccoleImprese", dizionario, "")
        microsistema = GetField("microsistema", dizionario, "")
        costo = GetField("costo", dizionario, "")
        edPubblico = GetField("edPubblico", dizionario, "")
        descImpianto = GetField("descImpianto", dizionario, "")
        ' Values are passed in the same order as the columns above. Adding a column needs a
        ' matching argument at the same position.
        ds_schema1_ER.Tables("Schema1_ER").Rows.Add(nores,
                                                    noresPosti,
                                                    noresRicarica,
                                                    verificaRicarica_nores,
                                                    noresCanalizzazioni,
                                                    verificaCanalizzazioni_nores,
                                                    res,
                                                    resPosti,
                                                    resRicarica,
                                                    verificaRicarica_res,
                                                    resCanalizzazioni,
                                                    verificaCanalizzazioni_res,
                                                    piccoleImprese,
                                                    microsistema,
                                                    costo,
                                                    edPubblico,
                                                    descImpianto)

        ' A single merge fills the only region of this template. There are no nested tables.
        objDoc.MailMerge.ExecuteNestedGroup(ds_schema1_ER, newGroup)


#End Region

        ' Saving back to TemplateLavoro replaces the copied template with the merged document.
        objDoc.Save(TemplateLavoro)
        objDoc.Close()

    End Sub

#End Region

End Class
