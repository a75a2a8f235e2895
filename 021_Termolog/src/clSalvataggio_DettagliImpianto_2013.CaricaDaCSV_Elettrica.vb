' Loads the results of an external calculation into this object's thermal plants and building
' units. Three CSV loaders each read one table from the CentraleTermica folder, walk every plant's
' database generators, and look up each generator's XML description by GUID. For generators of one
' category they build a clGeneratore_Calcolo_2013 whose monthly H and/or W outputs come from
' GetValori, derive a monthly efficiency, and append the entry to the plant's generatori_CALCOLO.
' CaricaDaXML_Cened rebuilds the unit list, then for each unit that has a calculation XML it
' resets the per-service outputs and refills them, starting with CaricaDaXML_CentraleElettrica.
' All these methods run under On Error Resume Next.
Imports RensaTra.Excel

Partial Public Class clSalvataggio_DettagliImpianto_2013

  Private Function CaricaDaCSV_GENERATORE_A_ENERGIA_ELETTRICA() As Boolean
    ' Under On Error Resume Next a failing statement is skipped and execution carries on. The
    ' False set below is therefore replaced by True whenever the end is reached, and a missing
    ' file or empty table just skips its block.
    On Error Resume Next
    CaricaDaCSV_GENERATORE_A_ENERGIA_ELETTRICA = False

    Dim iFolderPath As String

    ' All three CSV loaders build their files from this same folder under the log copy folder.
    iFolderPath = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_CENED_2_0_logsCopia(), "CentraleTermica")

    Dim iFilePath As String
    Dim dt As DataTable

    iFilePath = System.IO.Path.Combine(iFolderPath, "CaldaieAcs2Generatori.Pre.csv")
    dt = CSVReader.CSV_toTable(iFilePath, True, ",")
    ' If the table is Nothing or has zero rows, the whole pass is skipped and generatori_CALCOLO
    ' is not changed.
    If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then

      For Each CentraleTermica As TERMOLOG.Archivi.cl_CentraleTermica In Me.CentraliTermiche
        For Each Generatore As TERMOLOG.Archivi.clGeneratore_DB In CentraleTermica.generatori_DB
          Dim generatoreXML As TERMOLOG.Archivi.clGeneratoreBase_XML
          ' The database generator is paired with its XML description through GUID_XML. Category,
          ' service and the CENED group and ID come from the XML side, while the new calculation
          ' entry is keyed on the database ID.
          generatoreXML = CentraleTermica.generatori_XML.FindByGUID_XML(Generatore.GUID_XML)
          ' This pass accepts only electric generators whose Servizio is W, and the next check
          ' narrows it to the BOLLITORE type. The remaining electric generators are handled from
          ' the second file below.
          If generatoreXML.categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA AndAlso generatoreXML.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
            Dim generatoreEE_XML As TERMOLOG.Archivi.clGeneratore_EnergiaElettrica = generatoreXML
            If generatoreEE_XML.cmbTipoGeneratore = TERMOLOG.Archivi.clGeneratore_EnergiaElettrica.E_TIPO_GENERATORE.BOLLITORE Then
              Dim generatoreCalcolo As New TERMOLOG.Archivi.clGeneratore_Calcolo_2013(Generatore.ID)
              ' Each GetValori call reads one named column for this generator's group and ID. The
              ' array it returns replaces the outW member outright, and the loop below reads it by
              ' month index 0 to 11.
              generatoreCalcolo.outW.Qgn_out = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "qw_g_out")

              generatoreCalcolo.outW.Fc_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, False, "fc_w_gn")
              generatoreCalcolo.outW.Ql_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "qw_g_l")
              generatoreCalcolo.outW.Qgn_in = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "qw_g_in")
              generatoreCalcolo.outW.Qaux_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "ww_gn")

              ' The monthly efficiency is output over input. For example, Qgn_out 90 and Qgn_in
              ' 100 give 0.9. A month with zero input is set to 0 instead of dividing by zero.
              For i As Integer = 0 To 11
                If generatoreCalcolo.outW.Qgn_in(i) = 0 Then
                  generatoreCalcolo.outW.Etag_gn(i) = 0
                Else
                  generatoreCalcolo.outW.Etag_gn(i) = generatoreCalcolo.outW.Qgn_out(i) / generatoreCalcolo.outW.Qgn_in(i)
                End If
              Next
              ' This appends and does not merge: each call adds one new entry for every matching
              ' generator.
              CentraleTermica.generatori_CALCOLO.Add(generatoreCalcolo)
              generatoreCalcolo = Nothing
            End If
            generatoreEE_XML = Nothing
          End If
        Next
      Next
    End If

    ' The second file reuses dt, so the first table is no longer referenced from here on.
    iFilePath = System.IO.Path.Combine(iFolderPath, "EffettoJoule3Generatore.csv")
    dt = CSVReader.CSV_toTable(iFilePath, True, ",")
    If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then

      For Each CentraleTermica As TERMOLOG.Archivi.cl_CentraleTermica In Me.CentraliTermiche
        For Each Generatore As TERMOLOG.Archivi.clGeneratore_DB In CentraleTermica.generatori_DB
          Dim generatoreXML As TERMOLOG.Archivi.clGeneratoreBase_XML
          generatoreXML = CentraleTermica.generatori_XML.FindByGUID_XML(Generatore.GUID_XML)
          ' This pass takes electric generators that serve H or W. It checks Serve_H and Serve_W
          ' rather than Servizio, so a single entry can receive both outH and outW.
          If generatoreXML.categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA AndAlso (generatoreXML.Serve_H OrElse generatoreXML.Serve_W) Then
            Dim generatoreEE_XML As TERMOLOG.Archivi.clGeneratore_EnergiaElettrica = generatoreXML
            ' The test is the inverse of the BOLLITORE test in the first pass, so each electric
            ' generator is picked up by at most one of the two passes.
            If Not generatoreEE_XML.cmbTipoGeneratore = TERMOLOG.Archivi.clGeneratore_EnergiaElettrica.E_TIPO_GENERATORE.BOLLITORE Then
              Dim generatoreCalcolo As New TERMOLOG.Archivi.clGeneratore_Calcolo_2013(Generatore.ID)
              If generatoreXML.Serve_H Then
                ' In this pass the quantity columns use the GetValori form without ID_Cened. Only
                ' the Fc column passes ID_Cened together with False.
                generatoreCalcolo.outH.Qgn_out = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "q_h_gn_out")

                generatoreCalcolo.outH.Fc_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, False, "fch_gn")
                generatoreCalcolo.outH.Ql_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "qh_gn_ls")

                generatoreCalcolo.outH.Qgn_in = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "qh_gn_in")
                generatoreCalcolo.outH.Qaux_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "wh_gn")

                For i As Integer = 0 To 11
                  If generatoreCalcolo.outH.Qgn_in(i) = 0 Then
                    generatoreCalcolo.outH.Etag_gn(i) = 0
                  Else
                    generatoreCalcolo.outH.Etag_gn(i) = generatoreCalcolo.outH.Qgn_out(i) / generatoreCalcolo.outH.Qgn_in(i)
                  End If
                Next
              End If
              ' The W block runs independently of the H block. A generator serving both fills outH
              ' and outW of the same entry.
              If generatoreXML.Serve_W Then
                generatoreCalcolo.outW.Qgn_out = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "q_w_gn_out")

                generatoreCalcolo.outW.Fc_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, False, "fcw_gn")
                generatoreCalcolo.outW.Ql_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "qw_gn_ls")

                generatoreCalcolo.outW.Qgn_in = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "qw_gn_in")
                generatoreCalcolo.outW.Qaux_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "ww_gn")

                For i As Integer = 0 To 11
                  If generatoreCalcolo.outW.Qgn_in(i) = 0 Then
                    generatoreCalcolo.outW.Etag_gn(i) = 0
                  Else
                    generatoreCalcolo.outW.Etag_gn(i) = generatoreCalcolo.outW.Qgn_out(i) / generatoreCalcolo.outW.Qgn_in(i)
                  End If
                Next
              End If
              ' A single entry is added per generator, however many services were filled.
              CentraleTermica.generatori_CALCOLO.Add(generatoreCalcolo)
              generatoreCalcolo = Nothing
            End If
            generatoreEE_XML = Nothing
          End If
        Next
      Next
    End If
    dt = Nothing


    CaricaDaCSV_GENERATORE_A_ENERGIA_ELETTRICA = True
    Return CaricaDaCSV_GENERATORE_A_ENERGIA_ELETTRICA
  End Function

  Private Function CaricaDaCSV_COGENERAZIONE() As Boolean
    On Error Resume Next
    CaricaDaCSV_COGENERAZIONE = False

    Dim iFolderPath As String

    iFolderPath = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_CENED_2_0_logsCopia(), "CentraleTermica")

    Dim iFilePath As String
    Dim dt As DataTable

    ' Cogeneration reads its own table, and the same plant and generator walk is repeated for it.
    iFilePath = System.IO.Path.Combine(iFolderPath, "Cogen3GeneratorePost.Post.csv")
    dt = CSVReader.CSV_toTable(iFilePath, True, ",")
    If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then

      For Each CentraleTermica As TERMOLOG.Archivi.cl_CentraleTermica In Me.CentraliTermiche
        For Each Generatore As TERMOLOG.Archivi.clGeneratore_DB In CentraleTermica.generatori_DB
          Dim generatoreXML As TERMOLOG.Archivi.clGeneratoreBase_XML
          generatoreXML = CentraleTermica.generatori_XML.FindByGUID_XML(Generatore.GUID_XML)
          ' Cogeneration generators are selected only by category and service; there is no type
          ' filter as there is for electric generators.
          If generatoreXML.categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE AndAlso (generatoreXML.Serve_H OrElse generatoreXML.Serve_W) Then
            Dim generatoreCalcolo As New TERMOLOG.Archivi.clGeneratore_Calcolo_2013(Generatore.ID)

            If generatoreXML.Serve_H Then
              generatoreCalcolo.outH.Qgn_out = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "qh_gn_out")

              ' Fc passes a second column name shared by H and W after the service-specific one.
              ' How the two names are combined is decided inside GetValori.
              generatoreCalcolo.outH.Fc_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, False, "fc_h_gn_calc", "fc_hw_gn_calc")

              generatoreCalcolo.outH.Ql_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "qh_gn_ls")
              generatoreCalcolo.outH.Qgn_in = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "qh_gn_in")
              generatoreCalcolo.outH.Qaux_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "wgn_aux_h")
              For i As Integer = 0 To 11
                If generatoreCalcolo.outH.Qgn_in(i) = 0 Then
                  generatoreCalcolo.outH.Etag_gn(i) = 0
                Else
                  generatoreCalcolo.outH.Etag_gn(i) = generatoreCalcolo.outH.Qgn_out(i) / generatoreCalcolo.outH.Qgn_in(i)
                End If
              Next
            End If
            If generatoreXML.Serve_W Then
              ' The W quantities here pass ID_Cened and True, as the H ones do, unlike the
              ' non-BOLLITORE electric pass.
              generatoreCalcolo.outW.Qgn_out = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "qw_gn_out")

              generatoreCalcolo.outW.Fc_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, False, "fc_w_gn_calc", "fc_hw_gn_calc")

              generatoreCalcolo.outW.Ql_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "qw_gn_ls")
              generatoreCalcolo.outW.Qgn_in = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "qw_gn_in")
              generatoreCalcolo.outW.Qaux_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, True, "wgn_aux_w")
              For i As Integer = 0 To 11
                If generatoreCalcolo.outW.Qgn_in(i) = 0 Then
                  generatoreCalcolo.outW.Etag_gn(i) = 0
                Else
                  generatoreCalcolo.outW.Etag_gn(i) = generatoreCalcolo.outW.Qgn_out(i) / generatoreCalcolo.outW.Qgn_in(i)
                End If
              Next
            End If
            CentraleTermica.generatori_CALCOLO.Add(generatoreCalcolo)
            generatoreCalcolo = Nothing
          End If
        Next
      Next
    End If
    dt = Nothing

    CaricaDaCSV_COGENERAZIONE = True
    Return CaricaDaCSV_COGENERAZIONE
  End Function

  Private Function CaricaDaCSV_TELERISCALDAMENTO() As Boolean
    On Error Resume Next
    CaricaDaCSV_TELERISCALDAMENTO = False

    Dim iFolderPath As String

    iFolderPath = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_CENED_2_0_logsCopia(), "CentraleTermica")

    Dim iFilePath As String
    Dim dt As DataTable

    iFilePath = System.IO.Path.Combine(iFolderPath, "Teleriscaldamento3GeneratorePost.Post.csv")
    dt = CSVReader.CSV_toTable(iFilePath, True, ",")
    If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then

      For Each CentraleTermica As TERMOLOG.Archivi.cl_CentraleTermica In Me.CentraliTermiche
        For Each Generatore As TERMOLOG.Archivi.clGeneratore_DB In CentraleTermica.generatori_DB
          Dim generatoreXML As TERMOLOG.Archivi.clGeneratoreBase_XML
          generatoreXML = CentraleTermica.generatori_XML.FindByGUID_XML(Generatore.GUID_XML)
          ' District heating is loaded only when the generator serves H. A generator that serves
          ' only W gets no entry from this method.
          If generatoreXML.categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO AndAlso generatoreXML.Serve_H Then
            Dim generatoreCalcolo As New TERMOLOG.Archivi.clGeneratore_Calcolo_2013(Generatore.ID)
            ' Every call here names the W column after the H column, yet the results go only to
            ' outH. This method never sets outW for the entry.
            generatoreCalcolo.outH.Qgn_out = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "q_h_gn_out", "q_w_gn_out")

            generatoreCalcolo.outH.Fc_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, generatoreXML.ID_Cened, False, "fc_h_gn", "fc_w_gn")
            generatoreCalcolo.outH.Ql_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "qh_gn_ls", "qw_gn_ls")
            generatoreCalcolo.outH.Qgn_in = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "qh_gn_in", "qw_gn_in")
            generatoreCalcolo.outH.Qaux_gn = GetValori(dt, generatoreXML.IDGruppo_Cened, String.Empty, "wh_gn", "ww_gn")
            ' This uses the same zero-guarded ratio as the other loaders. With Qgn_in 0 the
            ' month's Etag_gn is 0.
            For i As Integer = 0 To 11
              If generatoreCalcolo.outH.Qgn_in(i) = 0 Then
                generatoreCalcolo.outH.Etag_gn(i) = 0
              Else
                generatoreCalcolo.outH.Etag_gn(i) = generatoreCalcolo.outH.Qgn_out(i) / generatoreCalcolo.outH.Qgn_in(i)
              End If
            Next
            CentraleTermica.generatori_CALCOLO.Add(generatoreCalcolo)
            generatoreCalcolo = Nothing
          End If
        Next
      Next
    End If
    dt = Nothing

    CaricaDaCSV_TELERISCALDAMENTO = True
    Return CaricaDaCSV_TELERISCALDAMENTO
  End Function

  Private Function CaricaDaXML_Cened() As Boolean
    On Error Resume Next
    CaricaDaXML_Cened = False
    ' The collection is replaced, so units from any earlier call are dropped before the new ones
    ' are added.
    Me.UnitàImmobiliari = New TERMOLOG.Archivi.Edificio.clCollezioneUnitàImmobiliari

    ' This is called before any unit's file path is built from its GUID.
    Termolog.CENED20.ClCENED_Plus_2_0.RecuperaLastGUID()

    Dim filePath As String
    Dim iCalcolo As Termolog.CENED_2_0.calcolo
    ' When EsportaSoloUI is set, the list holds only a clone of the selected unit. Otherwise it
    ' holds one unit named "Intero edificio" that carries the building's GUID, so its calculation
    ' file is located by the building GUID.
    If Termolog.CENED20.ClCENED_Plus_2_0.EsportaSoloUI Then
      Me.UnitàImmobiliari.Add(Termolog.CENED20.ClCENED_Plus_2_0.UI.Clone)
    Else
      Dim UI As New TERMOLOG.Archivi.Edificio.UnitàImmobiliare("Intero edificio")
      UI.GUID = TERMOLOG.Archivi.ClGlobal.edificio.GUID
      Me.UnitàImmobiliari.Add(UI)
    End If
    ' The six centralized outputs are replaced with fresh objects on every call, before any unit
    ' is loaded.
    Me.UnitaCalcoloH_CENTRALIZZATA = New TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Me.UnitaCalcoloW_CENTRALIZZATA = New TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Me.UnitaCalcoloC_CENTRALIZZATA = New TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Me.UnitaCalcoloL_CENTRALIZZATA = New TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Me.UnitaCalcoloV_CENTRALIZZATA = New TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    Me.UnitaCalcoloT_CENTRALIZZATA = New TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio
    For Each UnitàImmobiliare As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Me.UnitàImmobiliari
      filePath = Termolog.CENED20.ClCENED_Plus_2_0.FileXML_RELCALCOLO(UnitàImmobiliare.GUID)
      ' A unit without a calculation file keeps whatever outputs it already had.
      If System.IO.File.Exists(filePath) = True Then
        iCalcolo = Termolog.CENED20.ClCENED_Plus_2_0.GetCalcolo(filePath)
        ' All six per-service outputs are reset with Azzero before the loaders below fill them.
        UnitàImmobiliare.out_UnitaCalcoloH_2013.Azzero()
        UnitàImmobiliare.out_UnitaCalcoloW_2013.Azzero()
        UnitàImmobiliare.out_UnitaCalcoloC_2013.Azzero()
        UnitàImmobiliare.out_UnitaCalcoloL_2013.Azzero()
        UnitàImmobiliare.out_UnitaCalcoloV_2013.Azzero()
        UnitàImmobiliare.out_UnitaCalcoloT_2013.Azzero()
        ' The three loaders run in this order on the same calcolo, and their Boolean results are
        ' not checked.
        CaricaDaXML_CentraleElettrica(UnitàImmobiliare, iCalcolo)
        CaricaDaXML_CentraleTermica(UnitàImmobiliare, iCalcolo)
        CaricaDaXML_Output(UnitàImmobiliare, iCalcolo)
      End If
    Next


    CaricaDaXML_Cened = True
    Return CaricaDaXML_Cened
  End Function

  Private Function CaricaDaXML_CentraleElettrica(ByRef UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, ByVal iCalcolo As Termolog.CENED_2_0.calcolo) As Boolean
    On Error Resume Next
    CaricaDaXML_CentraleElettrica = False
    ' Without intermediate values or plant results, the method returns False before touching any
    ' of the unit's PV or CG arrays.
    If iCalcolo.valoriIntermedi Is Nothing Then Return False
    If iCalcolo.valoriIntermedi.risultatiImpianto Is Nothing Then Return False
    Dim source As Termolog.CENED_2_0.risultatiCentraleElettricaType
    source = iCalcolo.valoriIntermedi.risultatiImpianto.centraliElettriche.centraleElettrica
    ' This flag is true only when generatori exists and holds at least one gruppoFotovoltaico. It
    ' decides whether each month's exported energy is credited to the Phv outputs or to the CG
    ' outputs.
    Dim hasGeneratoriFV As Boolean = source.generatori IsNot Nothing AndAlso source.generatori.gruppoFotovoltaico.Count > 0
    For i As Integer = 0 To 11
      ' Each exported value goes to exactly one side of its Phv/CG pair, and the other side gets
      ' 0. For example, e_el_h_exp 5 with photovoltaic groups present gives Phv H 18 and CG H 0.
      ' Without those groups it gives Phv H 0 and CG H 18.
      UI.outPhv_H_2013.Qel_EccedenzaDaPhv(i) = IIf(hasGeneratoriFV, source.risultatiMensili(i).e_el_h_exp, 0) * 3.6
      UI.outPhv_W_2013.Qel_EccedenzaDaPhv(i) = IIf(hasGeneratoriFV, source.risultatiMensili(i).e_el_w_exp, 0) * 3.6
      UI.outPhv_C_2013.Qel_EccedenzaDaPhv(i) = IIf(hasGeneratoriFV, source.risultatiMensili(i).e_el_c_exp, 0) * 3.6
      UI.outPhv_L_2013.Qel_EccedenzaDaPhv(i) = IIf(hasGeneratoriFV, source.risultatiMensili(i).e_el_l_exp, 0) * 3.6
      UI.outPhv_V_2013.Qel_EccedenzaDaPhv(i) = IIf(hasGeneratoriFV, source.risultatiMensili(i).e_el_v_exp, 0) * 3.6
      UI.outPhv_T_2013.Qel_EccedenzaDaPhv(i) = IIf(hasGeneratoriFV, source.risultatiMensili(i).e_el_t_exp, 0) * 3.6
      UI.outCG_H_2013.Qel_EccedenzaDaCG(i) = IIf(hasGeneratoriFV = False, source.risultatiMensili(i).e_el_h_exp, 0) * 3.6
      UI.outCG_W_2013.Qel_EccedenzaDaCG(i) = IIf(hasGeneratoriFV = False, source.risultatiMensili(i).e_el_w_exp, 0) * 3.6
      UI.outCG_C_2013.Qel_EccedenzaDaCG(i) = IIf(hasGeneratoriFV = False, source.risultatiMensili(i).e_el_c_exp, 0) * 3.6
      UI.outCG_L_2013.Qel_EccedenzaDaCG(i) = IIf(hasGeneratoriFV = False, source.risultatiMensili(i).e_el_l_exp, 0) * 3.6
      UI.outCG_V_2013.Qel_EccedenzaDaCG(i) = IIf(hasGeneratoriFV = False, source.risultatiMensili(i).e_el_v_exp, 0) * 3.6
      UI.outCG_T_2013.Qel_EccedenzaDaCG(i) = IIf(hasGeneratoriFV = False, source.risultatiMensili(i).e_el_t_exp, 0) * 3.6

      ' The delivered electricity for each service is scaled by 3.6, the same factor used for
      ' every value in this loop.
      UI.outCG_H_2013.Qel_ScopertoDaCG(i) = source.risultatiMensili(i).eh_el_del * 3.6
      UI.outCG_W_2013.Qel_ScopertoDaCG(i) = source.risultatiMensili(i).ew_el_del * 3.6
      UI.outCG_C_2013.Qel_ScopertoDaCG(i) = source.risultatiMensili(i).ec_el_del * 3.6
      UI.outCG_L_2013.Qel_ScopertoDaCG(i) = source.risultatiMensili(i).el_el_del * 3.6
      UI.outCG_V_2013.Qel_ScopertoDaCG(i) = source.risultatiMensili(i).ev_el_del * 3.6
      UI.outCG_T_2013.Qel_ScopertoDaCG(i) = source.risultatiMensili(i).et_el_del * 3.6

      ' The photovoltaic share per service is copied whether or not hasGeneratoriFV is set. The CG
      ' covered share below is derived from it.
      UI.outPhv_H_2013.Qel_CopertoDaPhv(i) = source.risultatiMensili(i).eh_del_fv * 3.6
      UI.outPhv_W_2013.Qel_CopertoDaPhv(i) = source.risultatiMensili(i).ew_del_fv * 3.6
      UI.outPhv_C_2013.Qel_CopertoDaPhv(i) = source.risultatiMensili(i).ec_del_fv * 3.6
      UI.outPhv_L_2013.Qel_CopertoDaPhv(i) = source.risultatiMensili(i).el_del_fv * 3.6
      UI.outPhv_V_2013.Qel_CopertoDaPhv(i) = source.risultatiMensili(i).ev_del_fv * 3.6
      UI.outPhv_T_2013.Qel_CopertoDaPhv(i) = source.risultatiMensili(i).et_del_fv * 3.6

      ' The covered CG share is the total value for the service minus its photovoltaic share. For
      ' example, e_el_h_iu 10 and eh_del_fv 4 give (10 - 4) × 3.6 = 21.6.
      UI.outCG_H_2013.Qel_CopertoDaCG(i) = (source.risultatiMensili(i).e_el_h_iu - source.risultatiMensili(i).eh_del_fv) * 3.6
      UI.outCG_W_2013.Qel_CopertoDaCG(i) = (source.risultatiMensili(i).e_el_w_iu - source.risultatiMensili(i).ew_del_fv) * 3.6
      UI.outCG_C_2013.Qel_CopertoDaCG(i) = (source.risultatiMensili(i).e_el_c_iu - source.risultatiMensili(i).ec_del_fv) * 3.6
      UI.outCG_L_2013.Qel_CopertoDaCG(i) = (source.risultatiMensili(i).e_el_l_iu - source.risultatiMensili(i).el_del_fv) * 3.6
      UI.outCG_V_2013.Qel_CopertoDaCG(i) = (source.risultatiMensili(i).e_el_v_iu - source.risultatiMensili(i).ev_del_fv) * 3.6
      UI.outCG_T_2013.Qel_CopertoDaCG(i) = (source.risultatiMensili(i).e_el_t_iu - source.risultatiMensili(i).et_del_fv) * 3.6
    Next
    source = Nothing
    ' True is reached only after all twelve months have been processed, with any failing
    ' statements skipped along the way.
    CaricaDaXML_CentraleElettrica = True
    Return CaricaDaXML_CentraleElettrica
  End Function

End Class
