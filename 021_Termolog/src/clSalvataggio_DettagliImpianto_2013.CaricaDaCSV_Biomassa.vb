' Fills per-generator calculation records for biomass heat generators with monthly values read
' from CSV tables in the CentraleTermica subfolder of Programma.Folder_CENED_2_0_logsCopia. One
' function runs five regions in a fixed order. Each region loads a post table, and three of them
' also load a companion Pre table. Each then walks every plant in CentraliTermiche and each of its
' DB generators, matches it to its XML description by GUID_XML, filters by category, service and
' calculation method, and appends a new clGeneratore_Calcolo_2013 to that plant's
' generatori_CALCOLO list. CentraliTermiche must already hold the plants with their DB and XML
' generator lists before the call.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Data.SqlClient
Imports TERMOLOG.Computi
Imports System.IO
Imports RensaTra.Excel
Imports LogicalTool
Imports LibraryEvidenzia
Partial Public Class clSalvataggio_DettagliImpianto_2013
#Region "Carica file post da CSV:"
  ''' <summary>
  ''' Fills ct.generatori_CALCOLO for the matching generators and returns the flag built below. The
  ''' only assignment to it is True at the end, so callers cannot use the result to tell whether any
  ''' file or column was actually read.
  ''' </summary>
  Private Function CaricaDaCSV_GENERATORE_A_BIOMASSA() As Boolean
    ' From here on, a runtime error in any statement (file read, cast, lookup, division) is
    ' skipped and execution continues with the next statement, so no failure ends the function
    ' early.
    On Error Resume Next

    ' Starts False, but only the final assignment sets it, so the returned value is always True.
    Dim bRitorno As Boolean = False

    ' All CSV files below are looked up in this one folder, so every region depends on the same
    ' export location.
    Dim sPath_datatables As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_CENED_2_0_logsCopia, "CentraleTermica")

    ' This path variable is reused by every region, each time rebuilt from the folder and a
    ' different file name.
    Dim sPathFilename_Generatori_DATATABLE As String

    ' Holds the post table of the region being processed, and is reassigned at the start of each
    ' region.
    Dim DATATABLE_Generatori As DataTable
    ' Holds the Pre table in the three regions that read one. The code takes these values only
    ' when a generator serves W alone in a plant that serves only W.
    Dim DATATABLE_Generatori_PRE As DataTable

#Region "CALDAIE POST:"
    'caldaie ad acqua calda:
    sPathFilename_Generatori_DATATABLE = Path.Combine(sPath_datatables, "Caldaie3GeneratorePost.Post.csv")
    ' The file is read as comma-separated. The second argument is passed as True for every file in
    ' this method.
    DATATABLE_Generatori = RensaTra.Excel.CSVReader.CSV_ToTable(sPathFilename_Generatori_DATATABLE, True, ",")

    ' The region is skipped entirely when the table is missing or has no rows, so no record is
    ' added for these generators in that case.
    If (Not DATATABLE_Generatori Is Nothing AndAlso DATATABLE_Generatori.Rows.Count > 0) Then
      ' Every region uses the same nested walk, plant by plant and then over each plant's DB
      ' generators, so the order of records added to generatori_CALCOLO follows that walk.
      For Each ct As cl_CentraleTermica In Me.CentraliTermiche
        For Each g_db As clGeneratore_DB In ct.generatori_DB
          ' The DB generator only carries the GUID. Category, services, group and item
          ' identifiers, and the calculation method all come from this XML counterpart.
          Dim g As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(g_db.GUID_XML)
          ' Generators of any other category are never touched by this method.
          If (g.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA) Then
            ' In this region the generator must serve H. The W values further down are read only
            ' inside this branch, so a W-only generator gets nothing here.
            If (g.Serve_H) Then
              'CARICA VALORI:
              Dim caldaia As clGeneratore_Biomassa = g
              ' Only generators whose method is POST are handled here. POST_RENDIMENTO and
              ' POST_GENERATORE each have a region of their own below.
              If (caldaia.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.POST) Then
                ' Type codes below 4 belong to this region and codes of 4 or more to the hot-air
                ' region below, which also requires POST. Together the two regions split POST
                ' generators by this value.
                If (caldaia.cmbTipoGeneratore < 4) Then
                  ' The new record is keyed by the DB generator's ID, not by the XML GUID.
                  Dim g_CALCOLI As New clGeneratore_Calcolo_2013(g_db.ID)
                  ' GetValori takes the table, the group and item identifiers, a flag, and one or
                  ' more candidate column names. Here three alternative output columns are
                  ' offered.
                  g_CALCOLI.outH.Qgn_out = GetValori(DATATABLE_Generatori,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "qh_g_out", "q_h_g_out_ist", "qhw_g_out")
                  ' The Fc_gn reads are the only calls in this region that pass False as the flag.
                  ' Every energy quantity passes True.
                  g_CALCOLI.outH.Fc_gn = GetValori(DATATABLE_Generatori,
                                                        g.IDGruppo_Cened, g.ID_Cened, False,
                                                        "fc_h_gn_ist", "fc_h_gn", "fc_hw_gn")
                  g_CALCOLI.outH.Ql_gn = GetValori(DATATABLE_Generatori,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "qh_gn_ls_i")
                  g_CALCOLI.outH.Qgn_in = GetValori(DATATABLE_Generatori,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "qh_gn_in_i")
                  ' Index 0 to 11 covers twelve entries per array. Every efficiency loop in this
                  ' file uses the same bounds, so the arrays returned by GetValori must hold at
                  ' least twelve values.
                  For IDeiciclo As Integer = 0 To 11
                    ' A zero input gives an efficiency of 0 instead of a division by zero. For
                    ' example, Qgn_out 900 and Qgn_in 1000 give 0.9, while Qgn_in 0 gives 0
                    ' whatever the output is.
                    If (g_CALCOLI.outH.Qgn_in(IDeiciclo) = 0) Then
                      g_CALCOLI.outH.Etag_gn(IDeiciclo) = 0
                    Else
                      ' The efficiency is derived here from the two arrays just read. It is not
                      ' taken from the CSV, so it reflects whatever GetValori returned for those
                      ' columns.
                      g_CALCOLI.outH.Etag_gn(IDeiciclo) = g_CALCOLI.outH.Qgn_out(IDeiciclo) / g_CALCOLI.outH.Qgn_in(IDeiciclo)
                    End If
                  Next

                  ' The W block runs only for generators that also serve H, because it sits inside
                  ' the Serve_H test above.
                  If (g.Serve_W) Then
                    g_CALCOLI.outW.Qgn_out = GetValori(DATATABLE_Generatori,
                                                           g.IDGruppo_Cened, g.ID_Cened, True,
                                                           "qw_g_out", "qw_g_out_ist")
                    g_CALCOLI.outW.Fc_gn = GetValori(DATATABLE_Generatori,
                                                           g.IDGruppo_Cened, g.ID_Cened, False,
                                                           "fc_w_gn_ist", "fc_hw_gn")
                    g_CALCOLI.outW.Ql_gn = GetValori(DATATABLE_Generatori,
                                                           g.IDGruppo_Cened, g.ID_Cened, True,
                                                           "qw_gn_ls_i")
                    g_CALCOLI.outW.Qgn_in = GetValori(DATATABLE_Generatori,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "qw_gn_in_i")
                    ' In this region only the W side reads Qaux_gn. The H side has no auxiliary
                    ' read.
                    g_CALCOLI.outW.Qaux_gn = GetValori(DATATABLE_Generatori,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "wgn_aux_w", "wgn_aux")

                    For IDeiciclo As Integer = 0 To 11
                      If (g_CALCOLI.outW.Qgn_in(IDeiciclo) = 0) Then
                        g_CALCOLI.outW.Etag_gn(IDeiciclo) = 0
                      Else
                        g_CALCOLI.outW.Etag_gn(IDeiciclo) = g_CALCOLI.outW.Qgn_out(IDeiciclo) / g_CALCOLI.outW.Qgn_in(IDeiciclo)
                      End If
                    Next
                  End If

                  ' The record is added only after all its arrays are filled. Callers see one
                  ' record per matching generator per region.
                  ct.generatori_CALCOLO.Add(g_CALCOLI)
                  ' Clears only the local reference. The list keeps the record it was given.
                  g_CALCOLI = Nothing
                End If
              End If
              ' Clears the local typed reference. The generator itself stays in generatori_XML.
              caldaia = Nothing
            End If
          End If
        Next
      Next
    End If

#End Region
#Region "CALDAIE RENDIMENTO POST:"

    'caldaie ad acqua calda:
    sPathFilename_Generatori_DATATABLE = Path.Combine(sPath_datatables, "CaldaieRend6GeneratorePost.csv")
    ' This post table overwrites the previous region's table in the shared variable.
    DATATABLE_Generatori = RensaTra.Excel.CSVReader.CSV_ToTable(sPathFilename_Generatori_DATATABLE, True, ",")

    'punti di precedenza:
    sPathFilename_Generatori_DATATABLE = Path.Combine(sPath_datatables, "CaldaieRend3GeneratorePre.csv")
    ' The Pre table is loaded too, and is read only for generators that serve W alone in a W-only
    ' plant.
    DATATABLE_Generatori_PRE = RensaTra.Excel.CSVReader.CSV_ToTable(sPathFilename_Generatori_DATATABLE, True, ",")

    ' The region proceeds if either table has rows. A generator may therefore read from the table
    ' that is empty or missing, and any resulting error is skipped.
    If ((Not DATATABLE_Generatori Is Nothing AndAlso DATATABLE_Generatori.Rows.Count > 0) _
      OrElse (Not DATATABLE_Generatori_PRE Is Nothing AndAlso DATATABLE_Generatori_PRE.Rows.Count > 0)) Then
      For Each ct As cl_CentraleTermica In Me.CentraliTermiche
        For Each g_db As clGeneratore_DB In ct.generatori_DB
          Dim g As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(g_db.GUID_XML)
          If (g.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA) Then
            ' Unlike the first region, a generator serving only W qualifies here.
            If (g.Serve_H OrElse g.Serve_W) Then
              'CARICA VALORI:
              Dim caldaia As clGeneratore_Biomassa = g
              ' This region is only for generators whose method is POST_RENDIMENTO. It has no
              ' type-code filter.
              If (caldaia.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.POST_RENDIMENTO) Then
                ' One record is created per matching generator. It is added below even if neither
                ' the H nor the W branch fills it.
                Dim g_CALCOLI As New clGeneratore_Calcolo_2013(g_db.ID)

                ' Both conditions must hold: the generator's service is W and the plant serves
                ' only W. In that case every value comes from the Pre table, and the H branch is
                ' never run.
                If (g.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W AndAlso ct.Serve_SoloW) Then

                  ' The same W column names are used as in the post branch further down, but read
                  ' from the Pre table.
                  g_CALCOLI.outW.Qgn_out = GetValori(DATATABLE_Generatori_PRE,
                                                 g.IDGruppo_Cened, g.ID_Cened, True,
                                                 "qw_gs_out", "qw_g_out_ist")
                  g_CALCOLI.outW.Fc_gn = GetValori(DATATABLE_Generatori_PRE,
                                                   g.IDGruppo_Cened, g.ID_Cened, False,
                                                   "fcw_gn_ist", "fcw_gn")
                  g_CALCOLI.outW.Ql_gn = GetValori(DATATABLE_Generatori_PRE,
                                                    g.IDGruppo_Cened, g.ID_Cened, True,
                                                    "qw_gn_ls_i")

                  g_CALCOLI.outW.Qgn_in = GetValori(DATATABLE_Generatori_PRE,
                                                    g.IDGruppo_Cened, g.ID_Cened, True,
                                                    "qw_gn_in_i")

                  ' In the Pre branch Qaux_gn is always read for W. In the post branch it is read
                  ' only when the service is W.
                  g_CALCOLI.outW.Qaux_gn = GetValori(DATATABLE_Generatori_PRE,
                                                    g.IDGruppo_Cened, g.ID_Cened, True,
                                                    "wgn_aux_w", "wgn_aux")

                  For IDeiciclo As Integer = 0 To 11
                    If (g_CALCOLI.outW.Qgn_in(IDeiciclo) = 0) Then
                      g_CALCOLI.outW.Etag_gn(IDeiciclo) = 0
                    Else
                      g_CALCOLI.outW.Etag_gn(IDeiciclo) = g_CALCOLI.outW.Qgn_out(IDeiciclo) / g_CALCOLI.outW.Qgn_in(IDeiciclo)
                    End If
                  Next
                Else
                  ' This branch runs for every other combination, including a W-service generator
                  ' in a plant that also serves H. That case reads W from the post table.
                  If (g.Serve_H) Then
                    g_CALCOLI.outH.Qgn_out = GetValori(DATATABLE_Generatori,
                                                       g.IDGruppo_Cened, g.ID_Cened, True,
                                                       "qh_gs_out", "qh_g_out_ist", "qhw_g_out")
                    g_CALCOLI.outH.Fc_gn = GetValori(DATATABLE_Generatori,
                                                     g.IDGruppo_Cened, g.ID_Cened, False,
                                                     "fch_gn_ist", "fch_gn", "fchw_gn")
                    g_CALCOLI.outH.Ql_gn = GetValori(DATATABLE_Generatori,
                                                     g.IDGruppo_Cened, g.ID_Cened, True,
                                                     "qh_gn_ls_i")
                    g_CALCOLI.outH.Qgn_in = GetValori(DATATABLE_Generatori,
                                                      g.IDGruppo_Cened, g.ID_Cened, True,
                                                      "qh_gn_in_i")
                    ' The H auxiliary column prefers the H-specific name, then the generic one.
                    g_CALCOLI.outH.Qaux_gn = GetValori(DATATABLE_Generatori,
                                                      g.IDGruppo_Cened, g.ID_Cened, True,
                                                      "wgn_aux_h", "wgn_aux")
                    For IDeiciclo As Integer = 0 To 11
                      If (g_CALCOLI.outH.Qgn_in(IDeiciclo) = 0) Then
                        g_CALCOLI.outH.Etag_gn(IDeiciclo) = 0
                      Else
                        g_CALCOLI.outH.Etag_gn(IDeiciclo) = g_CALCOLI.outH.Qgn_out(IDeiciclo) / g_CALCOLI.outH.Qgn_in(IDeiciclo)
                      End If
                    Next
                  End If
                  ' This is independent of the H block, so a generator serving both fills both
                  ' outH and outW in one record.
                  If (g.Serve_W) Then
                    g_CALCOLI.outW.Qgn_out = GetValori(DATATABLE_Generatori,
                                                     g.IDGruppo_Cened, g.ID_Cened, True,
                                                     "qw_gs_out", "qw_g_out_ist")
                    g_CALCOLI.outW.Fc_gn = GetValori(DATATABLE_Generatori,
                                                     g.IDGruppo_Cened, g.ID_Cened, False,
                                                     "fcw_gn_ist", "fcw_gn")
                    g_CALCOLI.outW.Ql_gn = GetValori(DATATABLE_Generatori,
                                                     g.IDGruppo_Cened, g.ID_Cened, True,
                                                     "qw_gn_ls_i")
                    g_CALCOLI.outW.Qgn_in = GetValori(DATATABLE_Generatori,
                                                      g.IDGruppo_Cened, g.ID_Cened, True,
                                                      "qw_gn_in_i")
                    ' For a generator that serves W but whose Servizio is not W (for example one
                    ' serving H and W), Qaux_gn on the W side is not read here.
                    If (g.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W) Then
                      g_CALCOLI.outW.Qaux_gn = GetValori(DATATABLE_Generatori,
                                                     g.IDGruppo_Cened, g.ID_Cened, True,
                                                     "wgn_aux_w", "wgn_aux")
                    End If

                    For IDeiciclo As Integer = 0 To 11
                      If (g_CALCOLI.outW.Qgn_in(IDeiciclo) = 0) Then
                        g_CALCOLI.outW.Etag_gn(IDeiciclo) = 0
                      Else
                        g_CALCOLI.outW.Etag_gn(IDeiciclo) = g_CALCOLI.outW.Qgn_out(IDeiciclo) / g_CALCOLI.outW.Qgn_in(IDeiciclo)
                      End If
                    Next
                  End If
                End If

                ' The record is added for every POST_RENDIMENTO generator that passed the filters,
                ' regardless of which branch filled it.
                ct.generatori_CALCOLO.Add(g_CALCOLI)
                g_CALCOLI = Nothing
              End If
              caldaia = Nothing
            End If
          End If
        Next
      Next
    End If

#End Region
#Region "CALDAIE PERDITE POST:"
    'caldaie ad acqua calda:
    sPathFilename_Generatori_DATATABLE = Path.Combine(sPath_datatables, "CaldaiePerdite6GeneratorePost.csv")
    ' The losses-method files follow the same post plus Pre pattern as the efficiency region
    ' above.
    DATATABLE_Generatori = RensaTra.Excel.CSVReader.CSV_ToTable(sPathFilename_Generatori_DATATABLE, True, ",")

    'punti di precedenza:
    sPathFilename_Generatori_DATATABLE = Path.Combine(sPath_datatables, "CaldaiePerdite3GeneratorePre.csv")
    ' This Pre table supplies the values when the generator serves only W in a W-only plant.
    DATATABLE_Generatori_PRE = RensaTra.Excel.CSVReader.CSV_ToTable(sPathFilename_Generatori_DATATABLE, True, ",")

    ' As above, one non-empty table is enough to process every qualifying generator.
    If ((Not DATATABLE_Generatori Is Nothing AndAlso DATATABLE_Generatori.Rows.Count > 0) _
      OrElse (Not DATATABLE_Generatori_PRE Is Nothing AndAlso DATATABLE_Generatori_PRE.Rows.Count > 0)) Then
      For Each ct As cl_CentraleTermica In Me.CentraliTermiche
        For Each g_db As clGeneratore_DB In ct.generatori_DB
          Dim g As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(g_db.GUID_XML)
          If (g.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA) Then
            If (g.Serve_H OrElse g.Serve_W) Then
              'CARICA VALORI:
              Dim caldaia As clGeneratore_Biomassa = g
              ' Only POST_GENERATORE generators are handled here, so each generator matches at
              ' most one of the three method regions by method alone.
              If (caldaia.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.POST_GENERATORE) Then
                Dim g_CALCOLI As New clGeneratore_Calcolo_2013(g_db.ID)

                ' The same W-only test as the efficiency region decides between the Pre and the
                ' post table.
                If (g.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W AndAlso ct.Serve_SoloW) Then

                  g_CALCOLI.outW.Qgn_out = GetValori(DATATABLE_Generatori_PRE,
                                                         g.IDGruppo_Cened, g.ID_Cened, True,
                                                         "qw_gn_out", "q_gn_out_w", "q_gn_out")
                  ' Fc_gn here is read from a single column, fcf, on both the H and W sides and in
                  ' both tables.
                  g_CALCOLI.outW.Fc_gn = GetValori(DATATABLE_Generatori_PRE,
                                                             g.IDGruppo_Cened, g.ID_Cened, False,
                                                             "fcf")
                  g_CALCOLI.outW.Ql_gn = GetValori(DATATABLE_Generatori_PRE,
                                                          g.IDGruppo_Cened, g.ID_Cened, True,
                                                          "qw_gn_ls_i", "q_gn_ls_i")
                  g_CALCOLI.outW.Qgn_in = GetValori(DATATABLE_Generatori_PRE,
                                                          g.IDGruppo_Cened, g.ID_Cened, True,
                                                          "q_gn_in_i_w", "q_gn_in_i")
                  g_CALCOLI.outW.Qaux_gn = GetValori(DATATABLE_Generatori_PRE,
                                                          g.IDGruppo_Cened, g.ID_Cened, True,
                                                          "wgn_w", "w_gn")

                  For IDeiciclo As Integer = 0 To 11
                    If (g_CALCOLI.outW.Qgn_in(IDeiciclo) = 0) Then
                      g_CALCOLI.outW.Etag_gn(IDeiciclo) = 0
                    Else
                      g_CALCOLI.outW.Etag_gn(IDeiciclo) = g_CALCOLI.outW.Qgn_out(IDeiciclo) / g_CALCOLI.outW.Qgn_in(IDeiciclo)
                    End If
                  Next
                Else
                  If (g.Serve_H) Then
                    ' Column candidates run from the service-specific name to the generic one. The
                    ' H side shares the generic names q_gn_out, q_gn_ls_i, q_gn_in_i and w_gn with
                    ' the W side.
                    g_CALCOLI.outH.Qgn_out = GetValori(DATATABLE_Generatori,
                                               g.IDGruppo_Cened, g.ID_Cened, True,
                                               "qh_gn_out", "q_gn_out_h", "q_gn_out")
                    g_CALCOLI.outH.Fc_gn = GetValori(DATATABLE_Generatori,
                                                   g.IDGruppo_Cened, g.ID_Cened, False,
                                                   "fcf")
                    g_CALCOLI.outH.Ql_gn = GetValori(DATATABLE_Generatori,
                                                    g.IDGruppo_Cened, g.ID_Cened, True,
                                                    "qh_gn_ls_i", "q_gn_ls_i")
                    g_CALCOLI.outH.Qgn_in = GetValori(DATATABLE_Generatori,
                                                    g.IDGruppo_Cened, g.ID_Cened, True,
                                                    "q_gn_in_i_h", "q_gn_in_i")
                    ' Unlike the efficiency region, auxiliary energy is read on the H side too,
                    ' from wgn_h or w_gn.
                    g_CALCOLI.outH.Qaux_gn = GetValori(DATATABLE_Generatori,
                                                    g.IDGruppo_Cened, g.ID_Cened, True,
                                                    "wgn_h", "w_gn")

                    For IDeiciclo As Integer = 0 To 11
                      If (g_CALCOLI.outH.Qgn_in(IDeiciclo) = 0) Then
                        g_CALCOLI.outH.Etag_gn(IDeiciclo) = 0
                      Else
                        g_CALCOLI.outH.Etag_gn(IDeiciclo) = g_CALCOLI.outH.Qgn_out(IDeiciclo) / g_CALCOLI.outH.Qgn_in(IDeiciclo)
                      End If
                    Next
                  End If
                  If (g.Serve_W) Then
                    ' The W side is read from the post table whenever the generator serves W
                    ' outside the W-only case.
                    g_CALCOLI.outW.Qgn_out = GetValori(DATATABLE_Generatori,
                                                         g.IDGruppo_Cened, g.ID_Cened, True,
                                                         "qw_gn_out", "q_gn_out_w", "q_gn_out")
                    g_CALCOLI.outW.Fc_gn = GetValori(DATATABLE_Generatori,
                                                               g.IDGruppo_Cened, g.ID_Cened, False,
                                                               "fcf")
                    g_CALCOLI.outW.Ql_gn = GetValori(DATATABLE_Generatori,
                                                            g.IDGruppo_Cened, g.ID_Cened, True,
                                                            "qw_gn_ls_i", "q_gn_ls_i")
                    g_CALCOLI.outW.Qgn_in = GetValori(DATATABLE_Generatori,
                                                            g.IDGruppo_Cened, g.ID_Cened, True,
                                                            "q_gn_in_i_w", "q_gn_in_i")
                    g_CALCOLI.outW.Qaux_gn = GetValori(DATATABLE_Generatori,
                                                            g.IDGruppo_Cened, g.ID_Cened, True,
                                                            "wgn_w", "w_gn")

                    For IDeiciclo As Integer = 0 To 11
                      If (g_CALCOLI.outW.Qgn_in(IDeiciclo) = 0) Then
                        g_CALCOLI.outW.Etag_gn(IDeiciclo) = 0
                      Else
                        g_CALCOLI.outW.Etag_gn(IDeiciclo) = g_CALCOLI.outW.Qgn_out(IDeiciclo) / g_CALCOLI.outW.Qgn_in(IDeiciclo)
                      End If
                    Next
                  End If
                End If

                ' One record per POST_GENERATORE generator is appended to the plant's list.
                ct.generatori_CALCOLO.Add(g_CALCOLI)
                g_CALCOLI = Nothing
              End If
              caldaia = Nothing
            End If
          End If
        Next
      Next
    End If

#End Region
#Region "ARIA CALDA POST:"
    ' The hot-air region reads only a post table, with no Pre counterpart.
    sPathFilename_Generatori_DATATABLE = Path.Combine(sPath_datatables, "AriaCalda1GeneratorePost.Post.csv")
    DATATABLE_Generatori = RensaTra.Excel.CSVReader.CSV_ToTable(sPathFilename_Generatori_DATATABLE, True, ",")

    If (Not DATATABLE_Generatori Is Nothing AndAlso DATATABLE_Generatori.Rows.Count > 0) Then
      For Each ct As cl_CentraleTermica In Me.CentraliTermiche
        For Each g_db As clGeneratore_DB In ct.generatori_DB
          Dim g As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(g_db.GUID_XML)
          ' The filter is stricter than in the other regions. The service must be exactly H, so a
          ' generator serving H and W is skipped here.
          If (g.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA AndAlso g.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H) Then
            'CARICA VALORI:
            Dim caldaia As clGeneratore_Biomassa = g
            If (caldaia.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.POST) Then
              ' This is the complement of the test in the first region. POST generators with type
              ' code 4 or more are handled only here, and only for the H service.
              If (caldaia.cmbTipoGeneratore >= 4) Then
                Dim g_CALCOLI As New clGeneratore_Calcolo_2013(g_db.ID)
                ' An empty item identifier is passed, so this lookup uses the group identifier
                ' alone. The same applies to Ql_gn, Qgn_in and Qaux_gn below.
                g_CALCOLI.outH.Qgn_out = GetValori(DATATABLE_Generatori,
                                                      g.IDGruppo_Cened, "", True,
                                                      "q_h_g_out")
                ' Fc_gn is the one value in this region looked up with the item identifier as well
                ' as the group.
                g_CALCOLI.outH.Fc_gn = GetValori(DATATABLE_Generatori,
                                                      g.IDGruppo_Cened, g.ID_Cened, False,
                                                      "fc_h_gn")
                g_CALCOLI.outH.Ql_gn = GetValori(DATATABLE_Generatori,
                                                      g.IDGruppo_Cened, "", True,
                                                      "qh_gn_ls")
                g_CALCOLI.outH.Qgn_in = GetValori(DATATABLE_Generatori,
                                                      g.IDGruppo_Cened, "", True,
                                                      "qh_gn_in")
                ' Auxiliary energy for hot-air units is read from a single column.
                g_CALCOLI.outH.Qaux_gn = GetValori(DATATABLE_Generatori,
                                                      g.IDGruppo_Cened, "", True,
                                                      "wh_gn")
                For IDeiciclo As Integer = 0 To 11
                  If (g_CALCOLI.outH.Qgn_in(IDeiciclo) = 0) Then
                    g_CALCOLI.outH.Etag_gn(IDeiciclo) = 0
                  Else
                    g_CALCOLI.outH.Etag_gn(IDeiciclo) = g_CALCOLI.outH.Qgn_out(IDeiciclo) / g_CALCOLI.outH.Qgn_in(IDeiciclo)
                  End If
                Next

                ct.generatori_CALCOLO.Add(g_CALCOLI)
                g_CALCOLI = Nothing
              End If
            End If
            caldaia = Nothing
          End If
        Next
      Next
    End If
#End Region
#Region "BIOMASSA"

    ' The last region uses biomass-specific files and, like three of the others, pairs a post
    ' table with a Pre table.
    sPathFilename_Generatori_DATATABLE = Path.Combine(sPath_datatables, "Biomassa6GeneratorePost.Post.csv")
    DATATABLE_Generatori = RensaTra.Excel.CSVReader.CSV_ToTable(sPathFilename_Generatori_DATATABLE, True, ",")

    'punti di precedenza:
    sPathFilename_Generatori_DATATABLE = Path.Combine(sPath_datatables, "Biomassa3GeneratorePre.csv")
    ' This Pre table is read only in the W-only case below.
    DATATABLE_Generatori_PRE = RensaTra.Excel.CSVReader.CSV_ToTable(sPathFilename_Generatori_DATATABLE, True, ",")

    If ((Not DATATABLE_Generatori Is Nothing AndAlso DATATABLE_Generatori.Rows.Count > 0) _
      OrElse (Not DATATABLE_Generatori_PRE Is Nothing AndAlso DATATABLE_Generatori_PRE.Rows.Count > 0)) Then
      For Each ct As cl_CentraleTermica In Me.CentraliTermiche
        For Each g_db As clGeneratore_DB In ct.generatori_DB
          Dim g As clGeneratoreBase_XML = ct.generatori_XML.FindByGUID_XML(g_db.GUID_XML)
          If (g.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA) Then
            If (g.Serve_H OrElse g.Serve_W) Then
              'CARICA VALORI:
              Dim caldaia As clGeneratore_Biomassa = g
              ' The method test is POST, the same as the first and hot-air regions, so a generator
              ' passing the fuel test below can also have received a record earlier. Each match
              ' appends its own record.
              If (caldaia.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.POST) Then

                ' The fuel text is compared in lower case, so the case in the data does not
                ' matter. It must contain "biomass" and also "pellet" or "legna". An empty or
                ' Nothing fuel does not qualify, and with Nothing the error is skipped.
                If (caldaia.Combustibile.ToLower.Contains("biomass") AndAlso
                    (caldaia.Combustibile.ToLower.Contains("pellet") OrElse
                     caldaia.Combustibile.ToLower.Contains("legna"))) Then
                  Dim g_CALCOLI As New clGeneratore_Calcolo_2013(g_db.ID)
                  ' Same W-only split as the method regions. The Pre table supplies the W values
                  ' only when both conditions hold.
                  If (g.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W AndAlso ct.Serve_SoloW) Then
                    g_CALCOLI.outW.Qgn_out = GetValori(DATATABLE_Generatori_PRE,
                                                   g.IDGruppo_Cened, g.ID_Cened, True,
                                                   "qw_g_out", "qw_g_out_ist")
                    g_CALCOLI.outW.Fc_gn = GetValori(DATATABLE_Generatori_PRE,
                                                           g.IDGruppo_Cened, g.ID_Cened, False,
                                                           "fc_w_gn_ist", "fc_hw_gn")
                    g_CALCOLI.outW.Ql_gn = GetValori(DATATABLE_Generatori_PRE,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "qw_gn_ls_i")
                    g_CALCOLI.outW.Qgn_in = GetValori(DATATABLE_Generatori_PRE,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "qw_gn_in_i")
                    ' This region uses the column w_gn_aux_w, which differs from the wgn_aux_w
                    ' name used in the first region.
                    g_CALCOLI.outW.Qaux_gn = GetValori(DATATABLE_Generatori_PRE,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "w_gn_aux_w")
                    For IDeiciclo As Integer = 0 To 11
                      If (g_CALCOLI.outW.Qgn_in(IDeiciclo) = 0) Then
                        g_CALCOLI.outW.Etag_gn(IDeiciclo) = 0
                      Else
                        g_CALCOLI.outW.Etag_gn(IDeiciclo) = g_CALCOLI.outW.Qgn_out(IDeiciclo) / g_CALCOLI.outW.Qgn_in(IDeiciclo)
                      End If
                    Next
                  Else
                    ' Here the H block does not depend on Serve_W, and the W block below is
                    ' outside it, so a W-serving generator gets W values even without H.
                    If (g.Serve_H) Then
                      g_CALCOLI.outH.Qgn_out = GetValori(DATATABLE_Generatori,
                                                       g.IDGruppo_Cened, g.ID_Cened, True,
                                                       "qh_g_out", "q_h_g_out_ist", "q_hw_g_out")
                      g_CALCOLI.outH.Fc_gn = GetValori(DATATABLE_Generatori,
                                                       g.IDGruppo_Cened, g.ID_Cened, False,
                                                       "fc_h_gn_ist", "fc_h_gn", "fc_hw_gn")
                      g_CALCOLI.outH.Ql_gn = GetValori(DATATABLE_Generatori,
                                                       g.IDGruppo_Cened, g.ID_Cened, True,
                                                       "qh_gn_ls_i")
                      g_CALCOLI.outH.Qgn_in = GetValori(DATATABLE_Generatori,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "qh_gn_in_i")
                      ' H auxiliary energy comes from a single column in this region.
                      g_CALCOLI.outH.Qaux_gn = GetValori(DATATABLE_Generatori,
                                                        g.IDGruppo_Cened, g.ID_Cened, True,
                                                        "w_gn_aux_h")
                      For IDeiciclo As Integer = 0 To 11
                        If (g_CALCOLI.outH.Qgn_in(IDeiciclo) = 0) Then
                          g_CALCOLI.outH.Etag_gn(IDeiciclo) = 0
                        Else
                          g_CALCOLI.outH.Etag_gn(IDeiciclo) = g_CALCOLI.outH.Qgn_out(IDeiciclo) / g_CALCOLI.outH.Qgn_in(IDeiciclo)
                        End If
                      Next
                    End If
                    If (g.Serve_W) Then
                      g_CALCOLI.outW.Qgn_out = GetValori(DATATABLE_Generatori,
                                                       g.IDGruppo_Cened, g.ID_Cened, True,
                                                       "qw_g_out", "qw_g_out_ist")
                      g_CALCOLI.outW.Fc_gn = GetValori(DATATABLE_Generatori,
                                                       g.IDGruppo_Cened, g.ID_Cened, False,
                                                       "fc_w_gn_ist", "fc_hw_gn")
                      g_CALCOLI.outW.Ql_gn = GetValori(DATATABLE_Generatori,
                                                           g.IDGruppo_Cened, g.ID_Cened, True,
                                                           "qw_gn_ls_i")
                      g_CALCOLI.outW.Qgn_in = GetValori(DATATABLE_Generatori,
                                                          g.IDGruppo_Cened, g.ID_Cened, True,
                                                          "qw_gn_in_i")
                      ' Unlike the efficiency region, W auxiliary energy here is read without
                      ' testing Servizio.
                      g_CALCOLI.outW.Qaux_gn = GetValori(DATATABLE_Generatori,
                                                          g.IDGruppo_Cened, g.ID_Cened, True,
                                                          "w_gn_aux_w")
                      For IDeiciclo As Integer = 0 To 11
                        If (g_CALCOLI.outW.Qgn_in(IDeiciclo) = 0) Then
                          g_CALCOLI.outW.Etag_gn(IDeiciclo) = 0
                        Else
                          g_CALCOLI.outW.Etag_gn(IDeiciclo) = g_CALCOLI.outW.Qgn_out(IDeiciclo) / g_CALCOLI.outW.Qgn_in(IDeiciclo)
                        End If
                      Next
                    End If
                  End If

                  ' The record is appended only for generators that passed the fuel test. A POST
                  ' generator with any other fuel gets nothing from this region.
                  ct.generatori_CALCOLO.Add(g_CALCOLI)
                  g_CALCOLI = Nothing
                End If
              End If
              caldaia = Nothing
            End If
          End If
        Next
      Next
    End If
#End Region

    ' Releases the local references to the last tables read. The records already added do not
    ' depend on these variables.
    DATATABLE_Generatori = Nothing
    DATATABLE_Generatori_PRE = Nothing

    ' Reached even after skipped errors, because Resume Next keeps execution going to this line.
    bRitorno = True

    ' The result is True on every path through the function.
    Return bRitorno

  End Function
#End Region

End Class
