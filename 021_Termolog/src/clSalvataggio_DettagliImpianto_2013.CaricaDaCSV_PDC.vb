' Rebuilds per-generator calculation results for vapour-compression heat pumps from three CSV
' exports, two under the CentraleTermica log copy folder and one under CentraleFrigorifera. It
' also writes a per-bin table to the file named by clPompaDiCalore.GetNomeFileBIN. Nothing is done
' unless at least one of the three tables has rows. Each such generator in each plant gets a
' clGeneratore_Calcolo_2013, filled with monthly heating, hot-water and cooling outputs according
' to its XML service flags, and appended to the plant's generatori_CALCOLO. Heating and hot-water
' generators also get 56 temperature bins by 12 months of values, which feed both the file and the
' monthly load factors.
Option Explicit On
Imports TERMOLOG.Archivi

Partial Public Class clSalvataggio_DettagliImpianto_2013

    ''' <summary>
    ''' The result is set to False first and to True as the last step. Because errors resume at the
    ''' next statement, reaching that step does not mean every file, row or value was read.
    ''' </summary>
    Private Function CaricaDaCSV_PDC() As Boolean

        ' Any runtime error, such as a missing file, a Nothing table or a failed lookup, is
        ' skipped and the next statement runs, so the affected targets keep whatever value they
        ' already had.
        On Error Resume Next


        CaricaDaCSV_PDC = False

        ' H6 feeds the heating and hot-water branch plus all bin data. H3 is used only for a
        ' hot-water-only generator in a hot-water-only plant.
        Dim folder As String = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia(), "CentraleTermica")
        Dim pathcsv As String = IO.Path.Combine(folder, "Pompe6GeneratorePost.Post.csv")
        ' Each file is read with True and a comma delimiter. Later lookups against a table that
        ' came back Nothing fail and are skipped by the error handler.
        Dim csv_PDC_H6 As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(pathcsv, True, ",")
        pathcsv = IO.Path.Combine(folder, "Pompe3GeneratorePre.csv")
        Dim csv_PDC_H3 As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(pathcsv, True, ",")

        folder = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia(), "CentraleFrigorifera")
        pathcsv = IO.Path.Combine(folder, "PompeFreddo3Generatore.csv")
        Dim csv_PDC_C3 As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(pathcsv, True, ",")

        ' One non-empty table is enough to rewrite the output file. Otherwise the file and every
        ' plant's generatori_CALCOLO are left untouched, and the method still returns True.
        If (csv_PDC_H6 IsNot Nothing AndAlso csv_PDC_H6.Rows.Count > 0) OrElse (csv_PDC_H3 IsNot Nothing AndAlso csv_PDC_H3.Rows.Count > 0) OrElse (csv_PDC_C3 IsNot Nothing AndAlso csv_PDC_C3.Rows.Count > 0) Then

            Dim PathNomeFileBIN As String = clPompaDiCalore.GetNomeFileBIN(FolderTemp)
            ' Append is False, so an existing file at that path is overwritten. The writer stays
            ' open across all plants and generators, so every generator's rows follow the single
            ' header.
            Using sw As New IO.StreamWriter(PathNomeFileBIN, False)
                ' 14 fields: ID, the bin temperature T, the month index, then the 11 matrix
                ' columns in order 0 to 10. This matches the 3 + 11 fields written per row below.
                Dim intestazione As String = "ID,T,mese" &
                ",tbin" &
                ",θc,θh" &
                ",ηhx,cop/gue" &
                ",Qouth,Qoutw,FCh,FCw" &
                ",copplh,copplw" &
                ""

                sw.WriteLine(intestazione)

                For Each ct As cl_CentraleTermica In Me.CentraliTermiche
                    For Each g_xml As clGeneratore_DB In ct.generatori_DB

                        ' The matched XML generator supplies the service flags and the CENED group
                        ' and index used in every CSV lookup below.
                        Dim pg_xml As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(g_xml.GUID_XML)

                        ' Only vapour-compression heat pumps are processed. Generators of other
                        ' categories add nothing to generatori_CALCOLO or to the file.
                        If g_xml.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse g_xml.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then

                            Dim g_cal As New clGeneratore_Calcolo_2013(g_xml.ID)

                            ' Keys run from -15 to 40. Each matrix has one row per month (0 to 11)
                            ' and one column per output field of the file.
                            Dim Elenco_Theta As New Dictionary(Of Integer, Double(,)) '(temperatura, matrice mese x valori)
                            ' tbin0 ends as the lowest key, -15, and turns a bin position 0..55
                            ' into its temperature: position 20 is 20 + (-15) = 5.
                            Dim tbin0 As Integer = 0

                            ' Upper bound 672 gives 673 slots; positions 0 to 671 hold 12 months
                            ' by 56 bins, laid out month-major as bin + month * 56. Fch_i receives
                            ' the t_bin series and acts as the weight. Qc_tot_i and Fcw_i receive
                            ' fch_i and fcw_i multiplied by that weight.
                            Dim Fch_i(672) As Double, Fcw_i(672) As Double, Qc_tot_i(672) As Double
                            Dim index As Integer

                            Dim righe() As DataRow
                            Dim valori() As Single

                            With pg_xml

                                ' A DataTable.Select filter for this generator's group and index,
                                ' with the variable name, such as spf1, placed in {0}.
                                Dim formule As String = "ID = '" & .IDGruppo_Cened & "' AND indice = '" & .ID_Cened & "' AND [NOME VARIABILE] = '{0}'"
                                Dim colonnavalore As String = "VALORE"

                                ' Fills outH and/or outW and writes this generator's bins. Cooling
                                ' is handled separately below, so a generator can pass through
                                ' both blocks.
                                If .Serve_H OrElse .Serve_W Then

                                    ' Only this case reads the H3 table; every other heating or
                                    ' hot-water case reads H6.
                                    If .Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W AndAlso ct.Serve_SoloW Then
                                        ' CARICO CON COP ASSEGNATO COP (2)
                                        righe = csv_PDC_H3.Select(String.Format(formule, "spf2"))
                                        ' SPF is set only when exactly one row matches, so zero or
                                        ' duplicate matches leave it unchanged. Val reads a
                                        ' leading number with a period as decimal separator and
                                        ' gives 0 for text that does not start with one.
                                        If righe.Count = 1 Then
                                            g_cal.SPF = Val(righe(0).Item(colonnavalore))
                                        End If

                                        ' GetValori gets True for the energy series and False for
                                        ' the cop series. The input energy goes to one of two
                                        ' properties, chosen by
                                        ' GeneratoreElettrico_o_PompaElettrica.
                                        g_cal.outW.Qgn_out = GetValori(csv_PDC_H3, .IDGruppo_Cened, .ID_Cened, True, "q_w_gn_out_i")
                                        If .GeneratoreElettrico_o_PompaElettrica Then
                                            g_cal.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico = GetValori(csv_PDC_H3, .IDGruppo_Cened, .ID_Cened, True, "q_w_gn_in")
                                        Else
                                            g_cal.outW.Qgn_in = GetValori(csv_PDC_H3, .IDGruppo_Cened, .ID_Cened, True, "q_w_gn_in")
                                        End If
                                        g_cal.outW.Qaux_gn = GetValori(csv_PDC_H3, .IDGruppo_Cened, .ID_Cened, True, "w_w_gn_aux")
                                        g_cal.outW.Etag_gn = GetValori(csv_PDC_H3, .IDGruppo_Cened, .ID_Cened, False, "copw_m")

                                    Else
                                        ' When a generator serves both heating and hot water, both
                                        ' branches run. The spf2 lookup then replaces the spf1
                                        ' value whenever it finds exactly one row.
                                        If .Serve_H Then
                                            ' H6 CARICO CON COP ASSEGNATO DEL GENERATORE EFF NOM (1)
                                            righe = csv_PDC_H6.Select(String.Format(formule, "spf1"))
                                            If righe.Count = 1 Then
                                                g_cal.SPF = Val(righe(0).Item(colonnavalore))
                                            End If

                                            g_cal.outH.Qgn_out = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, True, "q_h_gn_out_i")
                                            If .GeneratoreElettrico_o_PompaElettrica Then
                                                g_cal.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, True, "q_h_gn_in")
                                            Else
                                                g_cal.outH.Qgn_in = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, True, "q_h_gn_in")
                                            End If
                                            g_cal.outH.Qaux_gn = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, True, "w_h_gn_aux")
                                            g_cal.outH.Etag_gn = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, False, "coph_m")
                                        End If

                                        If .Serve_W Then
                                            ' CARICO CON COP ASSEGNATO COP (2)
                                            righe = csv_PDC_H6.Select(String.Format(formule, "spf2"))
                                            If righe.Count = 1 Then
                                                g_cal.SPF = Val(righe(0).Item(colonnavalore))
                                            End If

                                            g_cal.outW.Qgn_out = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, True, "q_w_gn_out_i")
                                            If .GeneratoreElettrico_o_PompaElettrica Then
                                                g_cal.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, True, "q_w_gn_in")
                                            Else
                                                g_cal.outW.Qgn_in = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, True, "q_w_gn_in")
                                            End If
                                            g_cal.outW.Qaux_gn = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, True, "w_w_gn_aux")
                                            g_cal.outW.Etag_gn = GetValori(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, False, "copw_m")
                                        End If
                                    End If

                                    ' The bins are created even when no bin series is found. The
                                    ' file therefore gets 56 x 12 = 672 rows for each generator
                                    ' that reaches this block, with zeros where a series is
                                    ' missing.
                                    For tbin As Integer = -15 To 40
                                        Dim matrice((12 - 1), (11 - 1)) As Double
                                        Elenco_Theta.Add(tbin, matrice)
                                        tbin0 = Math.Min(tbin0, tbin)
                                    Next

                                    ' Bin series are read from H6 even in the H3 case above. t_bin
                                    ' must have exactly 2 * 672 = 1344 values, but only the first
                                    ' 672 are used: positions run from 0 to 55 + 11 * 56 = 671.
                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "t_bin")
                                    If valori.Count = 672 * 2 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                ' Example: bin index 20 of month 2 is read from
                                                ' position 20 + 2 * 56 = 132 and lands in row 2 of
                                                ' the matrix for temperature 5.
                                                Dim valore As Double = valori(index + (righe_ * 56))
                                                matrice(righe_, 0) = valore
                                                ' The t_bin value is also the weight for the monthly
                                                ' load factors below. If t_bin is missing or has the
                                                ' wrong length, every weight stays 0.
                                                Fch_i(index + (righe_ * 56)) = valore
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "theta_c")
                                    ' This and every later series must have exactly 672 values;
                                    ' otherwise its matrix column keeps 0.
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                matrice(righe_, 1) = valori(index + (righe_ * 56))
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "theta_h")
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                matrice(righe_, 2) = valori(index + (righe_ * 56))
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "eta_hx_cy")
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                matrice(righe_, 3) = valori(index + (righe_ * 56))
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "cop_vc_ass_xy")
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                matrice(righe_, 4) = valori(index + (righe_ * 56))
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "q_gn_out_h_pdc") 'kWh...
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                ' Columns 5 and 6 are multiplied by 3.6, the
                                                ' kWh-to-MJ ratio, for series marked as kWh.
                                                matrice(righe_, 5) = valori(index + (righe_ * 56)) * 3.6
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "q_gn_out_w_pdc")
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                matrice(righe_, 6) = valori(index + (righe_ * 56)) * 3.6
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "fch_i")
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)

                                            For righe_ As Integer = 0 To 12 - 1
                                                Dim valore As Double = valori(index + (righe_ * 56))
                                                matrice(righe_, 7) = valore
                                                ' Qc_tot_i is fch_i weighted by t_bin, so this block
                                                ' must run after the t_bin block. Without t_bin,
                                                ' every product is 0.
                                                Qc_tot_i(index + (righe_ * 56)) = valore * Fch_i(index + (righe_ * 56))
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "fcw_i")
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                Dim valore As Double = valori(index + (righe_ * 56))
                                                matrice(righe_, 8) = valore
                                                ' Fcw_i is overwritten with fcw_i times the same
                                                ' t_bin weight used for heating.
                                                Fcw_i(index + (righe_ * 56)) = valore * Fch_i(index + (righe_ * 56))
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "coppl_h")
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                matrice(righe_, 9) = valori(index + (righe_ * 56))
                                            Next
                                        Next
                                    End If

                                    valori = GetValoriBIN(csv_PDC_H6, .IDGruppo_Cened, .ID_Cened, "coppl_w")
                                    If valori.Count = 672 Then
                                        For index = 0 To 55
                                            Dim matrice(,) As Double = Elenco_Theta(index + tbin0)
                                            For righe_ As Integer = 0 To 12 - 1
                                                matrice(righe_, 10) = valori(index + (righe_ * 56))
                                            Next
                                        Next
                                    End If


                                    ' Each month's factor is the t_bin-weighted mean of the bin
                                    ' factors. With weights 10 and 30 and factors 0.5 and 1, the
                                    ' result is (5 + 30) / 40 = 0.875. The sums are Single, so a
                                    ' zero total weight gives NaN or infinity rather than an
                                    ' error.
                                    For mese As Integer = 0 To 12 - 1
                                        Dim avgh As Single = 0
                                        Dim avgw As Single = 0
                                        Dim ni As Single = 0
                                        For index = 0 To 56 - 1
                                            avgh += Qc_tot_i(index + (mese * 56))
                                            avgw += Fcw_i(index + (mese * 56))
                                            ni += Fch_i(index + (mese * 56))
                                        Next
                                        g_cal.outH.Fc_gn(mese) = avgh / ni ' valore medio
                                        ' Hot water uses the same t_bin total as its denominator.
                                        g_cal.outW.Fc_gn(mese) = avgw / ni ' valore medio

                                    Next


                                    ' Each bin key yields 12 lines, one per month index 0..11,
                                    ' each carrying the CENED index, the bin temperature and the
                                    ' 11 matrix columns.
                                    For Each key As Integer In Elenco_Theta.Keys

                                        Dim matrice(,) As Double
                                        matrice = Elenco_Theta(key)

                                        For index = 0 To (12 - 1)
                                            Dim strbuilder As New System.Text.StringBuilder
                                            strbuilder.Append(.ID_Cened & "," & key & "," & index)

                                            For n As Integer = 0 To (11 - 1)
                                                ' Str uses a period as decimal separator in every
                                                ' locale and puts a space before non-negative
                                                ' numbers, so a decimal comma can never split a
                                                ' field.
                                                strbuilder.Append("," & Str(matrice(index, n)))
                                            Next

                                            sw.WriteLine(strbuilder)
                                        Next

                                    Next

                                End If

                                ' Cooling reads only the C3 table. Its monthly load factor Fc_gn
                                ' is taken straight from the file rather than computed from bins.
                                If .Serve_C Then
                                    g_cal.outC.Qgn_out = GetValori(csv_PDC_C3, .IDGruppo_Cened, .ID_Cened, True, "qc_g_out_i")

                                    If .GeneratoreElettrico_o_PompaElettrica Then
                                        g_cal.outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico = GetValori(csv_PDC_C3, .IDGruppo_Cened, .ID_Cened, True, "qc_gn_in_i")
                                    Else
                                        g_cal.outC.Qgn_in = GetValori(csv_PDC_C3, .IDGruppo_Cened, .ID_Cened, True, "qc_gn_in_i")
                                    End If

                                    g_cal.outC.Qaux_gn = GetValori(csv_PDC_C3, .IDGruppo_Cened, .ID_Cened, True, "q_aux_gn_i")

                                    g_cal.outC.Etag_gn = GetValori(csv_PDC_C3, .IDGruppo_Cened, .ID_Cened, False, "eerEffettivo")

                                    g_cal.outC.Fc_gn = GetValori(csv_PDC_C3, .IDGruppo_Cened, .ID_Cened, False, "fc_c_gn_calc")

                                End If

                            End With

                            ' Added for every vapour-compression heat pump, including one that
                            ' matches none of the service flags, in which case its outputs keep
                            ' their initial values.
                            ct.generatori_CALCOLO.Add(g_cal)

                            ' Each generator gets a fresh calculation object, arrays and
                            ' dictionary at the top of the loop. Clearing these locals only drops
                            ' the references early.
                            g_cal = Nothing
                            righe = Nothing
                            valori = Nothing
                            Elenco_Theta = Nothing
                            Qc_tot_i = Nothing
                            Fcw_i = Nothing
                            Fch_i = Nothing

                        End If

                    Next
                Next


                sw.Close()
            End Using

        End If

        '' H6
        csv_PDC_H6 = Nothing
        csv_PDC_H3 = Nothing
        csv_PDC_C3 = Nothing

        CaricaDaCSV_PDC = True

    End Function


End Class
