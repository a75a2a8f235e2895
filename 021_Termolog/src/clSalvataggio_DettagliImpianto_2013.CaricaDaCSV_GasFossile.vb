' Loads the 2013 results for gas and fossil-fuel generators from CSV files in the
' "CentraleTermica" subfolder and turns them into calculation records. Four sections each read one
' or two tables, then walk every thermal plant in CentraliTermiche and every database generator in
' it. Each generator is matched to its XML description by GUID and kept only if its category,
' service and calculation method fit that section. For each match a new clGeneratore_Calcolo_2013
' is filled per service (outH for heating, outW for hot water), its Etag_gn ratio is derived entry
' by entry, and it is appended to the plant's generatori_CALCOLO list. The sections split
' generators by method and cmbTipoGeneratore, so one call adds at most one record per database
' generator.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Partial Public Class clSalvataggio_DettagliImpianto_2013

#Region "GENERATORI A GAS E COMBUSTIBILI FOSSILI"

  ''' <summary>
  ''' Carica i dati dei calcoli al 2013 del Generatore
  ''' </summary>
  Private Function CaricaDaCSV_GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE() As Boolean
    ' With On Error Resume Next, any runtime error skips only the failing statement and execution
    ' goes on. That covers a missing file, an absent column, or FindByGUID_XML returning Nothing.
    ' When an If condition fails this way, execution continues into that If's body.
    On Error Resume Next

    ' res is set only once, to True just before returning, so callers cannot tell from it whether
    ' any table was read or any record was added.
    Dim res As Boolean = False
    'LEGENDA NONENCLATURE UNI TS 11300

    Dim percorso_temp As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_CENED_2_0_logsCopia(), "CentraleTermica")
    ' file and tab are shared by all four sections, and each section reassigns them before its own
    ' emptiness test.
    Dim file As String
    Dim tab As DataTable

    ' 0 - Caldaie1_GeneratorePre

    ' 1 - Caldaie1_GeneratorePost
    file = IO.Path.Combine(percorso_temp, "Caldaie3GeneratorePost.Post.csv")
    ' Reads the post table for the complete-method section with a comma separator. The test below
    ' skips the whole section unless the table exists and has at least one row.
    tab = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")
    If Not tab Is Nothing AndAlso tab.Rows.Count > 0 Then
      'qh_g_out, q_h_g_out_ist, qhw_g_out, Qgn_in
      'fc_h_gn_ist, fc_h_gn, fc_hw_gn
      '-----------------------------------------------
      For Each ct As cl_CentraleTermica In CentraliTermiche
        For Each gen_db As clGeneratore_DB In ct.generatori_DB
          ' gen_db supplies only ID and GUID_XML. Category, services, method and the CENED group
          ' and ID used below all come from the XML generator found by that GUID.
          Dim gene_xml As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(gen_db.GUID_XML)
          If gene_xml.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
            If gene_xml.Serve_H Then
              ' Implicit conversion to the gas/fossil type, reached only after the category test,
              ' so MetodoCalcolo_GeneratoreDiRelazione and cmbTipoGeneratore can be read.
              Dim gene_xml_g As clGeneratore_Gas_CombustibileFossile = gene_xml
              If gene_xml_g.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.METODO_DI_CALCOLO_COMPLETO Then
                'Se non è elettrico, record_ini/record_mensile, metodo di calcolo completo
                If gene_xml_g.cmbTipoGeneratore < 4 Then
                  Dim gen_cal As New clGeneratore_Calcolo_2013(gen_db.ID)
                  ' Each GetValori call passes the table, the generator's CENED group and ID, a
                  ' flag and column names. The flag is True for the energy quantities and False
                  ' for the Fc_gn factors.
                  gen_cal.outH.Qgn_out = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qh_g_out", "q_h_g_out_ist", "qhw_g_out"})
                  gen_cal.outH.Fc_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, False, {"fc_h_gn_ist", "fc_h_gn", "fc_hw_gn"})
                  gen_cal.outH.Ql_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qh_gn_ls_i"})
                  gen_cal.outH.Qgn_in = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qh_gn_in_i"})
                  ' Etag_gn is Qgn_out divided by Qgn_in for each of the twelve entries (indexes 0
                  ' to 11). For example, Qgn_out 80 and Qgn_in 100 give 0.8, while Qgn_in 0 gives
                  ' 0 whatever Qgn_out is, so no division by zero happens.
                  For i = 0 To 11
                    If gen_cal.outH.Qgn_in(i) = 0 Then
                      gen_cal.outH.Etag_gn(i) = 0
                    Else
                      gen_cal.outH.Etag_gn(i) = gen_cal.outH.Qgn_out(i) / gen_cal.outH.Qgn_in(i)
                    End If
                  Next
                  ' Hot-water values are read only for generators that also serve heating, because
                  ' this block is nested under Serve_H. A water-only generator on the complete
                  ' method gets no record in this section. Unlike heating here, water also loads
                  ' Qaux_gn.
                  If gene_xml.Serve_W Then
                    'qw_g_out, qw_g_out_ist
                    'fc_w_gn_ist, fc_hw_gn
                    gen_cal.outW.Qgn_out = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_g_out", "qw_g_out_ist"})
                    gen_cal.outW.Fc_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, False, {"fc_w_gn_ist", "fc_hw_gn"})
                    gen_cal.outW.Ql_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_ls_i"})
                    gen_cal.outW.Qgn_in = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_in_i"})
                    gen_cal.outW.Qaux_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"wgn_aux_w", "wgn_aux"})
                    For i = 0 To 11
                      If gen_cal.outW.Qgn_in(i) = 0 Then
                        gen_cal.outW.Etag_gn(i) = 0
                      Else
                        gen_cal.outW.Etag_gn(i) = gen_cal.outW.Qgn_out(i) / gen_cal.outW.Qgn_in(i)
                      End If
                    Next
                  End If
                  ' The record joins the plant's list. Setting the local to Nothing afterwards
                  ' does not affect the entry already added.
                  ct.generatori_CALCOLO.Add(gen_cal)
                  gen_cal = Nothing
                End If
              End If
              gene_xml_g = Nothing
            End If
          End If
        Next
      Next

    End If

    ' 2 - Caldaie2_GeneratorePre
    ' 3 - Caldaie2_GeneratorePost
    ' 4 - Caldaie3_GeneratorePre
    ' 5 - Caldaie3_GeneratorePost

    ' 6 - CaldaiaMaxEta_GeneratorePre
    ' 7 - CaldaiaMaxEta_GeneratorePost

    ' 8 - Caldaie4_GeneratorePre
    ' 9 - Caldaie4_GeneratorePost
    ' 10 - Caldaie5_GeneratorePre
    ' 11 - Caldaie5_GeneratorePost
    ' 12 - Caldaie6_GeneratorePre
    ' 13 - Caldaie6_GeneratorePost

    ' 14 - CaldaieRend5_GeneratorePre
    ' 15 - CaldaieRend6_GeneratorePost
    file = IO.Path.Combine(percorso_temp, "CaldaieRend6GeneratorePost.csv")
    ' Efficiency-method section: tab holds the CaldaieRend6 post table and tabPre the CaldaieRend3
    ' pre table.
    tab = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")

    ' 16 - CaldaieRend1_GeneratorePre
    ' 17 - CaldaieRend3_GeneratorePre
    file = IO.Path.Combine(percorso_temp, "CaldaieRend3GeneratorePre.csv")
    Dim tabPre As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")
    ' AndAlso binds tighter than OrElse, so the section runs when either table exists with rows.
    ' The table a given generator actually reads may still be Nothing or empty.
    If Not tab Is Nothing AndAlso tab.Rows.Count > 0 OrElse Not tabPre Is Nothing AndAlso tabPre.Rows.Count > 0 Then
      'qhw_g_out, q_h_g_out_ist, q_hw_g_out_ist, qw_g_out_ist, qh_g_out, qw_g_out, qhw_g_out, Qgn_in
      'fc_h_gn_ist, fcw_gn_ist, fch_gn, fchw_gn, fcw_gn
      '--------------------------------------
      For Each ct As cl_CentraleTermica In CentraliTermiche
        For Each gen_db As clGeneratore_DB In ct.generatori_DB
          Dim gene_xml As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(gen_db.GUID_XML)
          If gene_xml.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
            ' Either service qualifies here, unlike the complete-method section, which required
            ' heating.
            If gene_xml.Serve_H OrElse gene_xml.Serve_W Then
              Dim gene_xml_g As clGeneratore_Gas_CombustibileFossile = gene_xml
              If gene_xml_g.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.METODO_DI_CALCOLO_RENDIMENTI Then
                Dim gen_cal As New clGeneratore_Calcolo_2013(gen_db.ID)

                ' A generator whose service is water alone, in a plant that serves only water,
                ' takes all its values from tabPre. Every other combination falls to the Else
                ' branch and reads tab.
                If gene_xml.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W AndAlso ct.Serve_SoloW Then
                  gen_cal.outW.Qgn_out = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gs_out", "qw_g_out_ist"})

                  gen_cal.outW.Fc_gn = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, False, {"fcw_gn_ist", "fcw_gn"})
                  gen_cal.outW.Ql_gn = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_ls_i"})
                  gen_cal.outW.Qgn_in = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_in_i"}) 'qw_g_in + qhw_g_in + qw_s_ls + qhw_g_in ???
                  gen_cal.outW.Qaux_gn = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"wgn_aux_w", "wgn_aux"}) 'Qaux_gn

                  For i = 0 To 11
                    If gen_cal.outW.Qgn_in(i) = 0 Then
                      gen_cal.outW.Etag_gn(i) = 0
                    Else
                      gen_cal.outW.Etag_gn(i) = gen_cal.outW.Qgn_out(i) / gen_cal.outW.Qgn_in(i)  'Non serve?
                    End If
                  Next

                Else
                  If gene_xml.Serve_H Then
                    ' The heating column names differ from the complete-method section (qh_gs_out,
                    ' fch_gn, fchw_gn), although the Etag_gn rule is the same.
                    gen_cal.outH.Qgn_out = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qh_gs_out", "qh_g_out_ist", "qhw_g_out"}) '! ok

                    gen_cal.outH.Fc_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, False, {"fch_gn_ist", "fch_gn", "fchw_gn"}) '!
                    gen_cal.outH.Ql_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qh_gn_ls_i"}) '!

                    gen_cal.outH.Qgn_in = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qh_gn_in_i"}) 'qh_gs_in + qhw_g_in + qh_s_ls + qhw_g_in ???
                    ' Heating auxiliary energy uses the list wgn_aux_h, wgn_aux, while the water
                    ' reads use wgn_aux_w, wgn_aux.
                    gen_cal.outH.Qaux_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"wgn_aux_h", "wgn_aux"}) 'Qaux_gn
                    For i = 0 To 11
                      If gen_cal.outH.Qgn_in(i) = 0 Then
                        gen_cal.outH.Etag_gn(i) = 0
                      Else
                        gen_cal.outH.Etag_gn(i) = gen_cal.outH.Qgn_out(i) / gen_cal.outH.Qgn_in(i)  'Non serve?
                      End If
                    Next
                  End If
                  If gene_xml.Serve_W Then
                    gen_cal.outW.Qgn_out = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gs_out", "qw_g_out_ist"})

                    gen_cal.outW.Fc_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, False, {"fcw_gn_ist", "fcw_gn"})   '!
                    gen_cal.outW.Ql_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_ls_i"}) '!

                    gen_cal.outW.Qgn_in = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_in_i"}) 'qw_g_in + qhw_g_in + qw_s_ls + qhw_g_in ???
                    ' In the Else branch, water auxiliary energy is read only when the generator's
                    ' service is water alone. For generators with combined service, outW.Qaux_gn
                    ' is left as the new record holds it.
                    If gene_xml.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                      gen_cal.outW.Qaux_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"wgn_aux_w", "wgn_aux"}) 'Qaux_gn
                    End If
                    For i = 0 To 11
                      If gen_cal.outW.Qgn_in(i) = 0 Then
                        gen_cal.outW.Etag_gn(i) = 0
                      Else
                        gen_cal.outW.Etag_gn(i) = gen_cal.outW.Qgn_out(i) / gen_cal.outW.Qgn_in(i) 'Non serve?
                      End If
                    Next
                  End If

                End If
                ' One record is added per matching generator, even if only outH or only outW was
                ' filled.
                ct.generatori_CALCOLO.Add(gen_cal)
                gen_cal = Nothing
              End If
              gene_xml_g = Nothing
            End If
          End If
        Next
      Next

    End If

    ' 18 - CaldaiePerdite6GeneratorePre
    ' 19 - CaldaiePerdite6GeneratorePost
    file = IO.Path.Combine(percorso_temp, "CaldaiePerdite6GeneratorePost.csv")
    ' Losses-method section with the same layout as the efficiency section: tab holds the
    ' CaldaiePerdite6 post table and tabPre the CaldaiePerdite3 pre table.
    tab = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")

    ' 20 - CaldaiePerdite3GeneratorePre
    file = IO.Path.Combine(percorso_temp, "CaldaiePerdite3GeneratorePre.csv")
    tabPre = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")
    If Not tab Is Nothing AndAlso tab.Rows.Count > 0 OrElse Not tabPre Is Nothing AndAlso tabPre.Rows.Count > 0 Then
      '----------------------------------------------------------------------------------
      For Each ct As cl_CentraleTermica In CentraliTermiche
        For Each gen_db As clGeneratore_DB In ct.generatori_DB
          Dim gene_xml As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(gen_db.GUID_XML)
          If gene_xml.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
            If gene_xml.Serve_H OrElse gene_xml.Serve_W Then
              Dim gene_xml_g As clGeneratore_Gas_CombustibileFossile = gene_xml
              ' The method test keeps this section apart from the complete and efficiency
              ' sections, so no generator is loaded twice in one call.
              If gene_xml_g.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.METODO_DI_CALCOLO_PERDITE Then
                Dim gen_cal As New clGeneratore_Calcolo_2013(gen_db.ID)

                If gene_xml.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W AndAlso ct.Serve_SoloW Then
                  ' Each list starts with a service-specific name and ends with a service-neutral
                  ' one (q_gn_out, q_gn_ls_i, q_gn_in_i, w_gn). Fc_gn uses the single column fcf
                  ' for both services.
                  gen_cal.outW.Qgn_out = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_out", "q_gn_out_w", "q_gn_out"})
                  gen_cal.outW.Fc_gn = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, False, {"fcf"})
                  gen_cal.outW.Ql_gn = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_ls_i", "q_gn_ls_i"})
                  gen_cal.outW.Qgn_in = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"q_gn_in_i_w", "q_gn_in_i"})
                  gen_cal.outW.Qaux_gn = GetValori(tabPre, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"wgn_w", "w_gn"}) 'Qaux_gn
                  For i = 0 To 11
                    If gen_cal.outW.Qgn_in(i) = 0 Then
                      gen_cal.outW.Etag_gn(i) = 0
                    Else
                      gen_cal.outW.Etag_gn(i) = gen_cal.outW.Qgn_out(i) / gen_cal.outW.Qgn_in(i)  'Non serve?
                    End If
                  Next
                Else
                  If gene_xml.Serve_H Then
                    ' Same choice of columns as the water branch above, with the heating-specific
                    ' names in front.
                    gen_cal.outH.Qgn_out = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qh_gn_out", "q_gn_out_h", "q_gn_out"})
                    gen_cal.outH.Fc_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, False, {"fcf"})
                    gen_cal.outH.Ql_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qh_gn_ls_i", "q_gn_ls_i"})
                    gen_cal.outH.Qgn_in = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"q_gn_in_i_h", "q_gn_in_i"})
                    gen_cal.outH.Qaux_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"wgn_h", "w_gn"}) 'Qaux_gn
                    For i = 0 To 11
                      If gen_cal.outH.Qgn_in(i) = 0 Then
                        gen_cal.outH.Etag_gn(i) = 0
                      Else
                        gen_cal.outH.Etag_gn(i) = gen_cal.outH.Qgn_out(i) / gen_cal.outH.Qgn_in(i)  'Non serve?
                      End If
                    Next
                  End If
                  If gene_xml.Serve_W Then
                    ' Unlike the efficiency section, water auxiliary energy is read here whatever
                    ' the generator's Servizio is.
                    gen_cal.outW.Qgn_out = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_out", "q_gn_out_w", "q_gn_out"})
                    gen_cal.outW.Fc_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, False, {"fcf"})
                    gen_cal.outW.Ql_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"qw_gn_ls_i", "q_gn_ls_i"})
                    gen_cal.outW.Qgn_in = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"q_gn_in_i_w", "q_gn_in_i"})
                    gen_cal.outW.Qaux_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, True, {"wgn_w", "w_gn"}) 'Qaux_gn
                    For i = 0 To 11
                      If gen_cal.outW.Qgn_in(i) = 0 Then
                        gen_cal.outW.Etag_gn(i) = 0
                      Else
                        gen_cal.outW.Etag_gn(i) = gen_cal.outW.Qgn_out(i) / gen_cal.outW.Qgn_in(i)  'Non serve?
                      End If
                    Next
                  End If

                End If
                ct.generatori_CALCOLO.Add(gen_cal)
                gen_cal = Nothing
              End If
              gene_xml_g = Nothing
            End If
          End If
        Next
      Next

    End If

    ' 21 - Caldaie3_AriaCalda1_GeneratorePre
    'Non salvo nulla per il generatore con servizio=3
    ' 22 - Caldaie3_AriaCalda1_GeneratorePost
    file = IO.Path.Combine(percorso_temp, "AriaCalda1GeneratorePost.Post.csv")
    ' Warm-air section: only a post table is read, and the test below looks at tab alone.
    tab = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")
    If Not tab Is Nothing AndAlso tab.Rows.Count > 0 Then
      '----------------------------------------------------------------------------------
      For Each ct As cl_CentraleTermica In CentraliTermiche
        For Each gen_db As clGeneratore_DB In ct.generatori_DB
          Dim gene_xml As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(gen_db.GUID_XML)
          If gene_xml.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
            ' Servizio must equal H exactly, so generators that also serve water are excluded, not
            ' merely those lacking heating.
            If gene_xml.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
              Dim gene_xml_g As clGeneratore_Gas_CombustibileFossile = gene_xml
              If gene_xml_g.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.METODO_DI_CALCOLO_COMPLETO Then
                ' This is the complement of the first section's type test: complete method with
                ' cmbTipoGeneratore 4 or more. A generator therefore cannot match both sections.
                If Not gene_xml_g.cmbTipoGeneratore < 4 Then
                  Dim gen_cal As New clGeneratore_Calcolo_2013(gen_db.ID)
                  ' This call and the three after Fc_gn pass String.Empty instead of the
                  ' generator's CENED ID, a single column name and no flag. Only Fc_gn still
                  ' passes the ID and the False flag.
                  gen_cal.outH.Qgn_out = GetValori(tab, gene_xml.IDGruppo_Cened, String.Empty, "q_h_g_out") 'Qui il ID_Gen_MC non esiste, nè il nome EPH, peschiamo per nome o carichiamo il solito per compatibilità con gli altri casi???
                  'In data 19.12.2019 cambiato qui da ID_CENED in String.Empty tranne che per "fc_h_gn"

                  gen_cal.outH.Fc_gn = GetValori(tab, gene_xml.IDGruppo_Cened, gene_xml.ID_Cened, False, "fc_h_gn")
                  gen_cal.outH.Ql_gn = GetValori(tab, gene_xml.IDGruppo_Cened, String.Empty, "qh_gn_ls")
                  gen_cal.outH.Qgn_in = GetValori(tab, gene_xml.IDGruppo_Cened, String.Empty, "qh_gn_in")
                  gen_cal.outH.Qaux_gn = GetValori(tab, gene_xml.IDGruppo_Cened, String.Empty, "wh_gn")

                  ' Same ratio rule as the other sections: Qgn_out over Qgn_in per entry, or 0
                  ' when Qgn_in is 0.
                  For i = 0 To 11
                    If gen_cal.outH.Qgn_in(i) = 0 Then
                      gen_cal.outH.Etag_gn(i) = 0
                    Else
                      gen_cal.outH.Etag_gn(i) = gen_cal.outH.Qgn_out(i) / gen_cal.outH.Qgn_in(i)
                    End If
                  Next
                  ' Only outH is filled for warm-air generators, and the record is added to the
                  ' plant's list like the others.
                  ct.generatori_CALCOLO.Add(gen_cal)
                  gen_cal = Nothing
                End If
              End If
              gene_xml_g = Nothing
            End If
          End If
        Next
      Next

    End If
    ' Releases both table references before the result is set.
    tab = Nothing : tabPre = Nothing 'Contro warning

    ' Because of On Error Resume Next this line is reached on every run, so the function returns
    ' True even when a section failed partway.
    res = True
    Return res
  End Function
#End Region


End Class
