' Builds a read-only report on a Syncfusion GridControl of the monthly generation results for
' every generator of each thermal plant, the heat-pump bin data and the air handling units.
' CreazioneTabelle drives the whole layout, emitting titles, header rows, data rows and closing
' borders in order. Each data row is produced in two steps: a CreazioneRiga_* method reads the row
' kind from the shared qualeTabella field and fills the inherited Valore buffer, Testo_Riga and
' Testo_legenda. A Tabella_Riga_* method then appends the row and writes those values. Every
' routine runs under On Error Resume Next, so a failing read leaves a cell empty or zero instead
' of stopping the report.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.clDati
Imports Syncfusion.Windows.Forms

''' <summary>
''' Writes cells through the current-row counter nRiga and the shared Valore, Testo_Riga,
''' Testo_legenda, ValoreStagionale, Testo_Um and coeff_Um members of clGriglia_Base. Energy values
''' are multiplied by coeff_Um before display, while temperatures, hours and dimensionless ratios
''' are written as read.
''' </summary>
Public Class clGriglia_Generazione : Inherits clGriglia_Base
	''' <summary>
	''' Cache of heating bin tables keyed by the generator's GUID_XML, created on first use. A
	''' Nothing result from a failed file read is cached too, so that generator's file is not read
	''' again while this object lives.
	''' </summary>
	Private binH As Dictionary(Of String, Dictionary(Of Integer, Double(,))) = Nothing
	''' <summary>
	''' Cache of domestic hot water bin tables, keyed and filled the same way as binH. It is only
	''' used outside the legge90_lombardia branch.
	''' </summary>
	Private binW As Dictionary(Of String, Dictionary(Of Integer, Double(,))) = Nothing

    ''' <summary>
    ''' While True, the SPF of a non-electric heat pump or cogenerator is divided by 0.46 in
    ''' CreazioneTabelle, and Tabella_IndiceSPF labels that row "SPER" instead of "SPF".
    ''' </summary>
    Private terzaSerieFAQ As Boolean = True

    ''' <summary>
    ''' Selects which row the next CreazioneRiga_* and Tabella_Riga_* call builds. It must be
    ''' assigned immediately before each call, because those methods branch on it for the source
    ''' array, label, unit and totals cell.
    ''' </summary>
    Private qualeTabella As E_TABELLA

    ''' <summary>
    ''' Grid column indexes start at 1 and end at Legenda = 20, which matches nColonne. The twelve
    ''' month columns run from Gen = 5 to Dic = 16, so month index i (0 to 11) is written to column
    ''' i + Gen.
    ''' </summary>
    Private Enum E_COLONNA
        Spazio_inizio = 1
        Cosa
        Spazio_1
        Um
        Gen
        Feb
        Mar
        Apr
        Mag
        Giu
        Lug
        Ago
        Sett
        Ott
        Nov
        Dic
        Spazio_2
        Totale
        Spazio_3
        Legenda
    End Enum

    ''' <summary>
    ''' Row kinds, in three blocks: generation, heat-pump bin data, and air handling unit. Only the
    ''' declaration order matters, since no member has an explicit value.
    ''' </summary>
    Private Enum E_TABELLA
        Generazione_Qgn_out
        Generazione_FC_gn
        Generazione_Ql_gn
        Generazione_Qgn_in
        Generazione_Qaux_gn
        Generazione_eta_gn

        ''' <summary>
        ''' These members must stay contiguous from Pdc_BIN_h_t to Pdc_BIN_w_coppl.
        ''' Tabella_Riga_Generazione tests for bin rows with a numeric range check between those two
        ''' members, so inserting another member here would change which rows get grey filled cells.
        ''' </summary>
        Pdc_BIN_h_t
        Pdc_BIN_w_t
        Pdc_BIN_h_c
        Pdc_BIN_w_c
        Pdc_BIN_h_h
        Pdc_BIN_w_h
        Pdc_BIN_h_eta
        Pdc_BIN_w_eta
        Pdc_BIN_h_cop
        Pdc_BIN_w_cop
        Pdc_BIN_h_qout
        Pdc_BIN_h_qin
        Pdc_BIN_h_qaux
        Pdc_BIN_h_qint
        Pdc_BIN_w_qout
        Pdc_BIN_w_qin
        Pdc_BIN_w_qaux
        Pdc_BIN_h_f
        Pdc_BIN_w_f
        Pdc_BIN_h_coppl
        Pdc_BIN_w_coppl

        UTA_H_Teta_int_ext
        UTA_H_Teta_in_re
        UTA_H_Teta_out_re
        UTA_H_Massa
        UTA_H_Qh_risc_nd
        UTA_C_Ht
        UTA_C_Qvmh
        UTA_C_Qv
        UTA_Qv_el_Mandata
        UTA_Qv_el_Ripresa
    End Enum


    ''' <summary>
    ''' Forwards all settings to clGriglia_Base, passing True in the eighth position.
    ''' </summary>
    Public Sub New(_Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As clProgetto, _folderTemp As String, _Grid As GridControl, Optional progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional _orario As Boolean = False, Optional _TimeStep As String = "", Optional _diagnosi As Boolean = False, Optional _StoCalcolandoScenarioMigliorato As Boolean = False, Optional _GUID_SCENARIO_ As String = "", Optional _tailored2 As Boolean = False)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, _orario, _TimeStep, True, _diagnosi, False, _StoCalcolandoScenarioMigliorato, _GUID_SCENARIO_, _tailored2)
        ' Twenty columns, matching E_COLONNA from Spazio_inizio (1) to Legenda (20). The border
        ' loops in the row builders run from 1 to nColonne.
        nColonne = 20
    End Sub
    ''' <summary>
    ''' Passing True hides the legend column and False shows it again.
    ''' </summary>
    Public Sub MostraNascondiLegenda(valore As Boolean)
        Grid.HideCols(E_COLONNA.Legenda) = valore
    End Sub

    Public Overrides Sub LarghezzaColonne()
        ' Any width assignment that fails is skipped and the remaining widths are still set.
        On Error Resume Next

        _Grid.ColWidths(E_COLONNA.Spazio_inizio) = 8

        _Grid.ColWidths(E_COLONNA.Cosa) = 150
        _Grid.ColWidths(E_COLONNA.Um) = 50
        _Grid.ColWidths(E_COLONNA.Spazio_1) = 10
        _Grid.ColWidths(E_COLONNA.Spazio_2) = 10
        _Grid.ColWidths(E_COLONNA.Spazio_3) = 10

        _Grid.ColWidths(E_COLONNA.Legenda) = 400

        ' Every month column gets the same width. Tabella_IndiceSPF and Tabella_RiduzioneBiomassa
        ' divide the Legenda width by the Gen width to size their legend spans, so changing either
        ' width moves the end of those merged cells.
        Dim largCella = 58.5
        For col = E_COLONNA.Gen To E_COLONNA.Dic
            _Grid.ColWidths(col) = largCella
        Next
    End Sub


	''' <summary>
	''' Rebuilds the whole report. It starts with a small spacer row, then lists each generator of
	''' each plant, then the heat-pump bin tables, then the air handling units. All writes are
	''' wrapped between BeginUpdate and EndUpdate.
	''' </summary>
	Public Overrides Sub CreazioneTabelle()
        On Error Resume Next

        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ' Sized to match the AvanzaProgress calls below: one after the spacer row, one per
            ' thermal plant, one after the heat-pump section and one after the air handling unit
            ' section. With 3 plants the maximum is 1 + 3 + 2 = 6.
            ProgressBar.Maximum = 1 + DettagliImpianto.CentraliTermiche.Count + 2
        End If

        ' Suspends repainting while rows are added. Under On Error Resume Next a failing statement
        ' is skipped, so the EndUpdate at the end is still reached.
        _Grid.BeginUpdate()

        InitGrid()

        aggiungiRigaPiccola()
        AvanzaProgress()

        '**************************************************************************************************************
        '   GENERATORI
        '**************************************************************************************************************
        Dim pdcs As New Dictionary(Of String, clGeneratoreBase_XML)

        TitoloVerde_Commento(My.Resources.GENERAZIONE, "", 2, 18, True)

        For Each centrale In DettagliImpianto.CentraliTermiche
            For Each gen_CALCOLO In centrale.generatori_CALCOLO
                ' The calculation result carries a database ID. That ID leads to the catalogue
                ' record, whose GUID_XML then leads to the XML definition used by every table
                ' below.
                Dim gen_DB = centrale.generatori_DB.FindById(gen_CALCOLO.ID_DB)

                Dim gen_XML = centrale.generatori_XML.FindByGUID_XML(gen_DB.GUID_XML)
                ' A generator whose XML definition is not found produces no title and no tables.
                If gen_XML Is Nothing Then Continue For

                ' Starts from the project-wide flag. For heat pumps and cogenerators it is forced
                ' to True further down when the flag is False, so the SPF table shows in both
                ' cases.
                Dim legge90 = legge90_lombardia
                Dim elettrica As Boolean

                ' Only cogenerators and vapour-compression heat pumps get an SPF computed here.
                ' For every other category, elettrica stays False and gen_CALCOLO.SPF is left as
                ' it was.
                If gen_DB.Categoria = E_CATEGORIA_GENERATORE.COGENERAZIONE OrElse gen_DB.Categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                    If (gen_XML.Serve_H = True OrElse gen_XML.Serve_W = True) Then

                        ' When two generators share a name, only the first one is kept, so only
                        ' one bin table is listed for that name.
                        If Not pdcs.ContainsKey(gen_DB.NomeGeneratore) Then
                            pdcs.Add(gen_DB.NomeGeneratore, gen_XML)
                        End If

                        ' The heat-pump definition is loaded from its XML only to learn whether it
                        ' is electric. That choice selects the input energy used as the SPF
                        ' denominator.
                        Dim PDC As New clPompaDiCalore(folderTemp, gen_XML.GUID_appartenenza, E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gen_XML.Servizio)
                        PDC.CaricaDaXML(gen_XML.GUID_XML, gen_XML.GUID_appartenenza)
                        elettrica = PDC.PompaElettrica
                        ' Outside the legge90_lombardia branch, the SPF is the seasonal output for
                        ' heating plus hot water divided by the matching seasonal input. The
                        ' result is stored back on gen_CALCOLO.SPF.
                        If legge90_lombardia = False Then
                            legge90 = True

                            ' Example: a seasonal output of 8000 for heating and 2000 for hot
                            ' water gives a numerator of 10000.
                            Dim spfPER_NUM = gen_CALCOLO.outH.Qgn_out_Stagionale + gen_CALCOLO.outW.Qgn_out_Stagionale
                            If elettrica = True Then
                                gen_CALCOLO.SPF = gen_CALCOLO.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale + gen_CALCOLO.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
                            Else
                                gen_CALCOLO.SPF = gen_CALCOLO.outH.Qgn_in_Stagionale + gen_CALCOLO.outW.Qgn_in_Stagionale
                            End If
                            ' The denominator is written into SPF first. When that denominator is
                            ' zero, the division is skipped and SPF stays 0 instead of becoming
                            ' infinite.
                            If gen_CALCOLO.SPF <> 0 Then
                                gen_CALCOLO.SPF = spfPER_NUM / gen_CALCOLO.SPF
                            End If

                            ' For non-electric units the ratio is divided by 0.46. For example, a
                            ' ratio of 10000 / 8000 = 1.25 becomes about 2.72.
                            If terzaSerieFAQ = True Then
                                If elettrica = False Then
                                    gen_CALCOLO.SPF /= 0.46
                                End If
                            End If
                        End If
                        PDC = Nothing
                    End If

                End If


                Titolo_Commento(gen_DB.NomeGeneratore, "", 2, 18)

                ' elettrica is passed along so the row is labelled SPF or SPER to match the
                ' formula used above.
                If legge90 = True Then
                    Tabella_IndiceSPF(gen_CALCOLO, elettrica)
                End If
                ' Biomass generators get an extra table showing their reduction factor. The
                ' heating system is looked up through the plant's GUID_SI_H and may be Nothing.
                If gen_DB.Categoria = E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                    Tabella_RiduzioneBiomassa(gen_XML, DettagliImpianto.SistemiImpiantistici_H.Find(centrale.GUID_SI_H))
                End If


                '**************************************************************************************************************
                '   riscaldamento
                '**************************************************************************************************************
                If gen_XML.Serve_H = True Then

                    ' Each served service gets the same four steps: month header, the generation
                    ' rows, the black bottom border on the last row, and a spacer row.
                    Tabella_Intestazione(E_SINGOLO_SERVIZIO.H)
                    Tabella_Generazione_PerServizio(gen_XML, E_SINGOLO_SERVIZIO.H, gen_CALCOLO)
                    Tabella_Chiusura()
                    aggiungiRiga()

                End If

                '**************************************************************************************************************
                '   ACS
                '**************************************************************************************************************
                If gen_XML.Serve_W = True Then

                    Tabella_Intestazione(E_SINGOLO_SERVIZIO.W)
                    Tabella_Generazione_PerServizio(gen_XML, E_SINGOLO_SERVIZIO.W, gen_CALCOLO)
                    Tabella_Chiusura()
                    aggiungiRiga()

                End If
                '**************************************************************************************************************
                '   raffrescamento
                '**************************************************************************************************************
                If gen_XML.Serve_C = True Then

                    Tabella_Intestazione(E_SINGOLO_SERVIZIO.C)
                    Tabella_Generazione_PerServizio(gen_XML, E_SINGOLO_SERVIZIO.C, gen_CALCOLO)
                    Tabella_Chiusura()
                    aggiungiRiga()

                End If
            Next
            ' Advances once per thermal plant, however many generators that plant has.
            AvanzaProgress()
        Next

        ' The bin tables are listed only when legge90_lombardia is False. In that case
        ' Tabella_PompaCalore takes its per-service branch.
        If pdcs.Count > 0 Then
            If legge90_lombardia = False Then
                TitoloVerde_Commento(My.Resources.POMPE_DI_CALORE, My.Resources.Dati_intermedi_per_BIN, 2, 18, True)

                ' Tables follow the order in which the heat pumps were first met while scanning
                ' the plants.
                For Each PDCname In pdcs.Keys
                    TitoloTabella(PDCname, 2, 18)
                    Tabella_PompaCalore(pdcs(PDCname))
                Next
            End If
        End If
        AvanzaProgress()

        '**************************************************************************************************************
        '   UTA
        '**************************************************************************************************************
        If DettagliImpianto.UTA.Count > 0 Then
            ' Every air handling unit gets a title, then tables for heating, cooling and each fan
            ' that is present.
            TitoloVerde_Commento(My.Resources.UTA, "", 2, 18, True)

            For Each UTA In DettagliImpianto.UTA
                Titolo_Commento(UTA.Nome, "", 2, 18)

                '**************************************************************************************************************
                '   RISCALDAMENTO
                '**************************************************************************************************************
                If UTA.Serve_H = True Then

                    ' Heating gets two separate tables: three heat recovery temperatures, then the
                    ' air mass and the heating-coil energy.
                    TitoloTabella(My.Resources.RECUPERATORE_DI_CALORE, 2, 18)
                    Tabella_Intestazione(E_SINGOLO_SERVIZIO.H)
                    Tabella_UTA_H_RecuperatoreCalore(UTA)
                    Tabella_Chiusura()
                    aggiungiRiga()

                    TitoloTabella(My.Resources.FABBISOGNO_DELLA_BATTERIA, 2, 18)
                    Tabella_Intestazione(E_SINGOLO_SERVIZIO.H)
                    Tabella_UTA_H_FabbisognoBatteria(UTA)
                    Tabella_Chiusura()
                    aggiungiRiga()

                End If

                '**************************************************************************************************************
                '   RAFFRESCAMENTO
                '**************************************************************************************************************
                If UTA.Serve_C = True Then

                    ' Cooling puts its three rows under one header with no table title.
                    Tabella_Intestazione(E_SINGOLO_SERVIZIO.C)
                    CreazioneTabelle_UTA_C(UTA)
                    Tabella_Chiusura()
                    aggiungiRiga()

                End If

                '**************************************************************************************************************
                '  ventilatore mandata
                '**************************************************************************************************************
                If UTA.boolVentilatoreMandata = True Then

                    ' Under each served service, the supply fan shows a one-column table with the
                    ' effective flow share, followed by a monthly table of its electrical energy.
                    TitoloTabella(My.Resources.VENTILATORE_DI_MANDATA, 2, 18)

                    If UTA.Serve_H = True Then

                        ' True selects the supply fan values. The return fan block below passes
                        ' False.
                        Tabella_UTA_1Colonna(UTA, E_SINGOLO_SERVIZIO.H, True)
                        aggiungiRiga()

                        Tabella_Intestazione(E_SINGOLO_SERVIZIO.H)
                        Tabella_UTA_Ventilatori_Mandata(UTA, E_SINGOLO_SERVIZIO.H)
                        Tabella_Chiusura()
                        aggiungiRiga()
                    End If

                    If UTA.Serve_C = True Then
                        Tabella_UTA_1Colonna(UTA, E_SINGOLO_SERVIZIO.C, True)
                        aggiungiRiga()

                        Tabella_Intestazione(E_SINGOLO_SERVIZIO.C)
                        Tabella_UTA_Ventilatori_Mandata(UTA, E_SINGOLO_SERVIZIO.C)
                        Tabella_Chiusura()
                        aggiungiRiga()
                    End If

                End If
                '**************************************************************************************************************
                '  ventilatore ripresa
                '**************************************************************************************************************
                If UTA.boolVentilatoreRipresa = True Then

                    ' Same layout as the supply fan block, reading the return fan values.
                    TitoloTabella(My.Resources.VENTILATORE_DI_RIPRESA, 2, 18)

                    If UTA.Serve_H = True Then

                        Tabella_UTA_1Colonna(UTA, E_SINGOLO_SERVIZIO.H, False)
                        aggiungiRiga()

                        Tabella_Intestazione(E_SINGOLO_SERVIZIO.H)
                        Tabella_UTA_Ventilatori_Ripresa(UTA, E_SINGOLO_SERVIZIO.H)
                        Tabella_Chiusura()
                        aggiungiRiga()
                    End If

                    If UTA.Serve_C = True Then
                        Tabella_UTA_1Colonna(UTA, E_SINGOLO_SERVIZIO.C, False)
                        aggiungiRiga()

                        Tabella_Intestazione(E_SINGOLO_SERVIZIO.C)
                        Tabella_UTA_Ventilatori_Ripresa(UTA, E_SINGOLO_SERVIZIO.C)
                        Tabella_Chiusura()
                        aggiungiRiga()
                    End If

                End If

            Next
        End If
        AvanzaProgress()

        ' Repaints the grid once with all rows in place.
        _Grid.EndUpdate()

    End Sub


    ''' <summary>
    ''' Sets the row kind before delegating, because CreazioneRiga_UTA reads qualeTabella to pick
    ''' the return fan arrays.
    ''' </summary>
    Private Sub Tabella_UTA_Ventilatori_Ripresa(UTA As cl_UTA, singoloServizio As E_SINGOLO_SERVIZIO)
        On Error Resume Next

        qualeTabella = E_TABELLA.UTA_Qv_el_Ripresa
        CreazioneRiga_UTA(UTA, singoloServizio)

    End Sub
    ''' <summary>
    ''' Same as the return fan version, but selecting the supply fan arrays.
    ''' </summary>
    Private Sub Tabella_UTA_Ventilatori_Mandata(UTA As cl_UTA, singoloServizio As E_SINGOLO_SERVIZIO)
        On Error Resume Next

        qualeTabella = E_TABELLA.UTA_Qv_el_Mandata
        CreazioneRiga_UTA(UTA, singoloServizio)

    End Sub
    ''' <summary>
    ''' Writes three rows in a fixed order, switching qualeTabella before each call: outdoor
    ''' enthalpy, specific hourly need, then additional energy need.
    ''' </summary>
    Private Sub CreazioneTabelle_UTA_C(UTA As cl_UTA)
        On Error Resume Next

        qualeTabella = E_TABELLA.UTA_C_Ht
        CreazioneRiga_UTA_C(UTA)

        qualeTabella = E_TABELLA.UTA_C_Qvmh
        CreazioneRiga_UTA_C(UTA)

        qualeTabella = E_TABELLA.UTA_C_Qv
        CreazioneRiga_UTA_C(UTA)

    End Sub
    ''' <summary>
    ''' Writes the three heat recovery temperature rows. Their totals cell shows "-" because a
    ''' yearly sum of temperatures has no meaning.
    ''' </summary>
    Private Sub Tabella_UTA_H_RecuperatoreCalore(UTA As cl_UTA)
        On Error Resume Next

        qualeTabella = E_TABELLA.UTA_H_Teta_int_ext
        CreazioneRiga_UTA_H(UTA)

        qualeTabella = E_TABELLA.UTA_H_Teta_in_re
        CreazioneRiga_UTA_H(UTA)

        qualeTabella = E_TABELLA.UTA_H_Teta_out_re
        CreazioneRiga_UTA_H(UTA)

    End Sub
    ''' <summary>
    ''' Writes the air mass row and the heating-coil energy row.
    ''' </summary>
    Private Sub Tabella_UTA_H_FabbisognoBatteria(UTA As cl_UTA)
        On Error Resume Next

        qualeTabella = E_TABELLA.UTA_H_Massa
        CreazioneRiga_UTA_H(UTA)

        qualeTabella = E_TABELLA.UTA_H_Qh_risc_nd
        CreazioneRiga_UTA_H(UTA)

    End Sub
    ''' <summary>
    ''' Emits the heat-pump bin tables. Each table is a Dictionary keyed by an integer bin index,
    ''' and each value is a matrix with one row per month (0 to 11) and one column per quantity. For
    ''' every key a block of rows is written and closed, and the key is shown after the tbin label.
    ''' </summary>
    Private Sub Tabella_PompaCalore(pdc As clGeneratoreBase_XML)
        On Error Resume Next
        If legge90_lombardia Then
			' Under legge90_lombardia, a single bin table read by ID_Cened serves heating and hot
			' water together. It is cached in binH under GUID_XML.
			If binH Is Nothing Then binH = New Dictionary(Of String, Dictionary(Of Integer, Double(,)))

			Dim res As Dictionary(Of Integer, Double(,)) = Nothing
			If binH.Keys.Contains(pdc.GUID_XML) Then
				res = binH.Item(pdc.GUID_XML)
			Else
				res = clPompaDiCalore.LeggiFileBIN_Cened(folderTemp, pdc.ID_Cened)
				binH.Add(pdc.GUID_XML, res)
			End If
            ' With no bin data, not even a header is written.
            If res Is Nothing Then Exit Sub
            ' Uses Totale as the service, so the header's first cell is left blank; this one table
            ' holds both services.
            Tabella_Intestazione(E_SINGOLO_SERVIZIO.Totale)
            For Each t In res.Keys
                qualeTabella = E_TABELLA.Pdc_BIN_h_t
                CreazioneRiga_PompaCalore(res.Item(t))
                ' CreazioneRiga_PompaCalore returns without adding a row when ValoreStagionale is
                ' zero here. Continue For then skips the remaining rows of that bin and its
                ' closing border.
                If ValoreStagionale = 0 Then Continue For
                ' Overwrites the label cell of the row just added. The text is padded to 31
                ' characters and the bin key is appended, so "tbin" with key 3 becomes "tbin" plus
                ' 27 spaces plus "[3]".
                Grid(nRiga, 2).Text = String.Format("{0}[{1}]", Testo_Riga.PadRight(31), t)

                qualeTabella = E_TABELLA.Pdc_BIN_h_c
                CreazioneRiga_PompaCalore(res.Item(t))
                qualeTabella = E_TABELLA.Pdc_BIN_h_h
                CreazioneRiga_PompaCalore(res.Item(t))
                qualeTabella = E_TABELLA.Pdc_BIN_h_eta
                CreazioneRiga_PompaCalore(res.Item(t))
                qualeTabella = E_TABELLA.Pdc_BIN_h_cop
                CreazioneRiga_PompaCalore(res.Item(t))
                qualeTabella = E_TABELLA.Pdc_BIN_h_qout
                CreazioneRiga_PompaCalore(res.Item(t))
                qualeTabella = E_TABELLA.Pdc_BIN_w_qout
                CreazioneRiga_PompaCalore(res.Item(t))
                qualeTabella = E_TABELLA.Pdc_BIN_h_f
                CreazioneRiga_PompaCalore(res.Item(t))
                qualeTabella = E_TABELLA.Pdc_BIN_w_f
                CreazioneRiga_PompaCalore(res.Item(t))
                qualeTabella = E_TABELLA.Pdc_BIN_h_coppl
                CreazioneRiga_PompaCalore(res.Item(t))
                qualeTabella = E_TABELLA.Pdc_BIN_w_coppl
                CreazioneRiga_PompaCalore(res.Item(t))

                Tabella_Chiusura()
            Next
            aggiungiRiga()
        Else
            ' Outside legge90_lombardia, heating and hot water have separate bin files and
            ' separate tables. Each file is cached by GUID_XML in binH or binW.
            If pdc.Serve_H Then
                If binH Is Nothing Then binH = New Dictionary(Of String, Dictionary(Of Integer, Double(,)))

                Dim res As Dictionary(Of Integer, Double(,)) = Nothing
                If binH.Keys.Contains(pdc.GUID_XML) Then
                    res = binH.Item(pdc.GUID_XML)
                Else
                    res = clPompaDiCalore.LeggiFileBIN_Riscaldamento(folderTemp, pdc.GUID_XML)
                    binH.Add(pdc.GUID_XML, res)
                End If
                If res IsNot Nothing Then
                    Tabella_Intestazione(E_SINGOLO_SERVIZIO.H)
                    For Each t In res.Keys
                        qualeTabella = E_TABELLA.Pdc_BIN_h_t
                        CreazioneRiga_PompaCalore(res.Item(t))
                        ' Here the tbin row is always drawn, even when its values are zero, before
                        ' the label is rewritten with the bin key.
                        Grid(nRiga, 2).Text = String.Format("{0}[{1}]", Testo_Riga.PadRight(31), t)

                        qualeTabella = E_TABELLA.Pdc_BIN_h_c
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_h_h
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_h_eta
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_h_cop
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_h_qout
                        CreazioneRiga_PompaCalore(res.Item(t))
                        ' These three rows appear only in the heating table: input energy,
                        ' auxiliary energy and integration need.
                        qualeTabella = E_TABELLA.Pdc_BIN_h_qin
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_h_qaux
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_h_qint
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_h_f
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_h_coppl
                        CreazioneRiga_PompaCalore(res.Item(t))

                        ' Closes each bin block with a black bottom border, so consecutive bins
                        ' appear as separate boxes under one month header.
                        Tabella_Chiusura()
                    Next
                    aggiungiRiga()
                End If
            End If

            ' The hot water table has no integration row and no COPPL row.
            If pdc.Serve_W Then
                If binW Is Nothing Then binW = New Dictionary(Of String, Dictionary(Of Integer, Double(,)))

                Dim res As Dictionary(Of Integer, Double(,)) = Nothing
                If binW.Keys.Contains(pdc.GUID_XML) Then
                    res = binW.Item(pdc.GUID_XML)
                Else
                    res = clPompaDiCalore.LeggiFileBIN_ACS(folderTemp, pdc.GUID_XML)
                    binW.Add(pdc.GUID_XML, res)
                End If
                If res IsNot Nothing Then
                    Tabella_Intestazione(E_SINGOLO_SERVIZIO.W)
                    For Each t In res.Keys
                        qualeTabella = E_TABELLA.Pdc_BIN_w_t
                        CreazioneRiga_PompaCalore(res.Item(t))
                        Grid(nRiga, 2).Text = String.Format("{0}[{1}]", Testo_Riga.PadRight(31), t)

                        qualeTabella = E_TABELLA.Pdc_BIN_w_c
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_w_h
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_w_eta
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_w_cop
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_w_qout
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_w_qin
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_w_qaux
                        CreazioneRiga_PompaCalore(res.Item(t))
                        qualeTabella = E_TABELLA.Pdc_BIN_w_f
                        CreazioneRiga_PompaCalore(res.Item(t))

                        Tabella_Chiusura()
                    Next
                    aggiungiRiga()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills Valore with one matrix column for all twelve months, choosing the column from
    ''' qualeTabella. Several kinds read different columns depending on legge90_lombardia, because
    ''' the two bin file layouts differ.
    ''' </summary>
    Private Sub CreazioneRiga_PompaCalore(bin(,) As Double)
        On Error Resume Next

        ' Zeroes the buffer first. If reading the matrix fails under On Error Resume Next, the row
        ' then shows zeros instead of the previous row's numbers.
        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella
            ' Heating and hot water share this case and the next four, reading matrix columns 0 to
            ' 4 in both layouts; only the label units differ.
            Case E_TABELLA.Pdc_BIN_h_t, E_TABELLA.Pdc_BIN_w_t
                Testo_Riga = "tbin"
                Testo_legenda = My.Resources.Durata_di_calcolo_del_bin

                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 0)
                    Else
                        Valore(i) = bin(i, 0)
                    End If
                Next

                ' Under legge90_lombardia, a zero ValoreStagionale returns before
                ' Tabella_Riga_Generazione, so no row is appended for this bin.
                If legge90_lombardia Then
                    If ValoreStagionale = 0 Then Exit Sub
                End If

            Case E_TABELLA.Pdc_BIN_h_c, E_TABELLA.Pdc_BIN_w_c
                Testo_Riga = "θc"
                Testo_legenda = My.Resources._Temperatura_della_sorgente_fr
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 1)
                    Else
                        Valore(i) = bin(i, 1)
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_h_h, E_TABELLA.Pdc_BIN_w_h
                Testo_Riga = "θh"
                Testo_legenda = My.Resources.Temperatura_del_pozzo_caldo_in
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 2)
                    Else
                        Valore(i) = bin(i, 2)
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_h_eta, E_TABELLA.Pdc_BIN_w_eta
                Testo_Riga = "ηhx,cy"
                Testo_legenda = My.Resources._Rendimento_di_secondo_princip
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 3)
                    Else
                        Valore(i) = bin(i, 3)
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_h_cop, E_TABELLA.Pdc_BIN_w_cop
                Testo_Riga = "COPvc/ass,x,y"
                Testo_legenda = My.Resources.Coefficiente_di_prestazione_pe
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 4)
                    Else
                        Valore(i) = bin(i, 4)
                    End If
                Next
            ' The Cened layout stores heating and hot water output in columns 5 and 6. The
            ' per-service files both keep output in column 7.
            Case E_TABELLA.Pdc_BIN_h_qout
                Testo_Riga = "Qgn,out,H,PdC"
                Testo_legenda = My.Resources.Energia_media_erogata_dal_gene
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 5) * coeff_Um
                    Else
                        Valore(i) = bin(i, 7) * coeff_Um
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_w_qout
                Testo_Riga = "Qgn,out,W,PdC"
                Testo_legenda = My.Resources._Energia_media_erogata_dal_gen
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 6) * coeff_Um
                    Else
                        Valore(i) = bin(i, 7) * coeff_Um
                    End If
                Next
            ' Input, auxiliary and integration energies come from columns 8, 9 and 10 of the
            ' per-service files, scaled by coeff_Um.
            Case E_TABELLA.Pdc_BIN_h_qin
                Testo_Riga = "Qgn,in,H,PdC"
                Testo_legenda = My.Resources._Energia_media_in_ingresso_ric
                For i = 0 To 11
                    Valore(i) = bin(i, 8) * coeff_Um
                Next
            Case E_TABELLA.Pdc_BIN_w_qin
                Testo_Riga = "Qgn,in,W,PdC"
                Testo_legenda = My.Resources._Energia_media_in_ingresso_ric0
                For i = 0 To 11
                    Valore(i) = bin(i, 8) * coeff_Um
                Next
            Case E_TABELLA.Pdc_BIN_h_qaux
                Testo_Riga = "Qgn,aux,H,PdC"
                Testo_legenda = My.Resources.Energia_media_assorbita_dal_ge
                For i = 0 To 11
                    Valore(i) = bin(i, 9) * coeff_Um
                Next
            Case E_TABELLA.Pdc_BIN_w_qaux
                Testo_Riga = "Qgn,aux,W,PdC"
                Testo_legenda = My.Resources._Energia_media_assorbita_dal_g
                For i = 0 To 11
                    Valore(i) = bin(i, 9) * coeff_Um
                Next
            Case E_TABELLA.Pdc_BIN_h_qint
                Testo_Riga = "Qgn,int,H,PdC"
                Testo_legenda = My.Resources.Fabbisogno_di_integrazione_del
                For i = 0 To 11
                    Valore(i) = bin(i, 10) * coeff_Um
                Next
            ' The load factor is in column 7 (heating) or 8 (hot water) of the Cened layout, and
            ' in column 6 of the per-service files.
            Case E_TABELLA.Pdc_BIN_h_f
                Testo_Riga = "FCH,i"
                Testo_legenda = My.Resources.Fattore_di_carico_del_generato
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 7)
                    Else
                        Valore(i) = bin(i, 6)
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_w_f
                Testo_Riga = "FCW,i"
                Testo_legenda = My.Resources.Fattore_di_carico_del_generato0
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 8)
                    Else
                        Valore(i) = bin(i, 6)
                    End If
                Next
            ' The COPPL value is in column 9 (heating) or 10 (hot water) of the Cened layout, and
            ' in column 5 of the per-service files.
            Case E_TABELLA.Pdc_BIN_h_coppl
                Testo_Riga = "COPPL,H"
                Testo_legenda = My.Resources.Coefficiente_di_prestazione_pe0
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 9)
                    Else
                        Valore(i) = bin(i, 5)
                    End If
                Next
            Case E_TABELLA.Pdc_BIN_w_coppl
                Testo_Riga = "COPPL,W"
                Testo_legenda = My.Resources._Coefficiente_di_prestazione_p
                For i = 0 To 11
                    If legge90_lombardia Then
                        Valore(i) = bin(i, 10)
                    Else
                        Valore(i) = bin(i, 5)
                    End If
                Next

        End Select

        ' Appends the row using the Valore, Testo_Riga and Testo_legenda set above.
        Tabella_Riga_Generazione()

    End Sub
    ''' <summary>
    ''' Writes the generation rows for one service of one generator. The order is fixed because the
    ''' efficiency row reads the Qgn,in row back from the grid, two rows above the one being built.
    ''' </summary>
    Private Sub Tabella_Generazione_PerServizio(gen_XML As clGeneratoreBase_XML, singoloServizio As E_SINGOLO_SERVIZIO, gen_CALCOLO As clGeneratore_Calcolo_2013)
        On Error Resume Next

        Dim OUT As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        ' Any other service leaves OUT as Nothing. Each row then fails on OUT and is written with
        ' zeros, since errors resume at the next statement.
        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                OUT = gen_CALCOLO.outH
            Case E_SINGOLO_SERVIZIO.W
                OUT = gen_CALCOLO.outW
            Case E_SINGOLO_SERVIZIO.C
                OUT = gen_CALCOLO.outC
        End Select

        qualeTabella = E_TABELLA.Generazione_Qgn_out
        CreazioneRiga_Generazione(gen_XML, OUT)

        qualeTabella = E_TABELLA.Generazione_FC_gn
        CreazioneRiga_Generazione(gen_XML, OUT)

        ' The loss row is skipped for district heating, cogeneration and heat pumps. Every other
        ' category shows it.
        Dim bool As Boolean = True
        Select Case gen_XML.categoria
            Case E_CATEGORIA_GENERATORE.teleriscaldamento
                bool = False
            Case E_CATEGORIA_GENERATORE.COGENERAZIONE
                bool = False
            Case E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                bool = False
        End Select
        If bool Then
            qualeTabella = E_TABELLA.Generazione_Ql_gn
            CreazioneRiga_Generazione(gen_XML, OUT)
        End If

        qualeTabella = E_TABELLA.Generazione_Qgn_in
        CreazioneRiga_Generazione(gen_XML, OUT)

        qualeTabella = E_TABELLA.Generazione_Qaux_gn
        CreazioneRiga_Generazione(gen_XML, OUT)

        ' Must stay last and directly after Qgn_in and Qaux_gn. Outside legge90_lombardia, the
        ' efficiency divides by the Qgn,in cells at nRiga - 1.
        qualeTabella = E_TABELLA.Generazione_eta_gn
        CreazioneRiga_Generazione(gen_XML, OUT)

        OUT = Nothing

    End Sub

    ''' <summary>
    ''' Handles only the supply and return fan energy rows. For any service other than heating or
    ''' cooling, the months stay at zero.
    ''' </summary>
    Private Sub CreazioneRiga_UTA(UTA As cl_UTA, singoloServizio As E_SINGOLO_SERVIZIO)
        On Error Resume Next

        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella
            Case E_TABELLA.UTA_Qv_el_Mandata
                Testo_Riga = "Qv,el,mandata"
                For i = 0 To 11
                    Select Case singoloServizio
                        Case E_SINGOLO_SERVIZIO.H
                            Valore(i) = UTA.OUT_H.Qve_el_Mandata(i) * coeff_Um
                        Case E_SINGOLO_SERVIZIO.C
                            Valore(i) = UTA.OUT_C.Qve_el_Mandata(i) * coeff_Um
                    End Select
                Next
            Case E_TABELLA.UTA_Qv_el_Ripresa
                Testo_Riga = "Qv,el,ripresa"
                For i = 0 To 11
                    Select Case singoloServizio
                        Case E_SINGOLO_SERVIZIO.H
                            Valore(i) = UTA.OUT_H.Qve_el_Ripresa(i) * coeff_Um
                        Case E_SINGOLO_SERVIZIO.C
                            Valore(i) = UTA.OUT_C.Qve_el_Ripresa(i) * coeff_Um
                    End Select
                Next

        End Select

        ' No legend text is written for air handling unit rows.
        Tabella_Riga_UTA(UTA)

    End Sub
    ''' <summary>
    ''' Builds one cooling row of an air handling unit.
    ''' </summary>
    Private Sub CreazioneRiga_UTA_C(UTA As cl_UTA)
        On Error Resume Next

        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella
            Case E_TABELLA.UTA_C_Ht
                Testo_Riga = "Ht"
                For i = 0 To 11
                    ' Enthalpy and specific hourly need are shown as read. Only the energy row
                    ' below is scaled by coeff_Um.
                    Valore(i) = UTA.OUT_C.Ht(i)
                Next
                Testo_legenda = My.Resources.entalpia_dell_aria_esterna_del
            Case E_TABELLA.UTA_C_Qvmh
                Testo_Riga = "Qvmh"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_C.Qvmh(i)
                Next
                Testo_legenda = My.Resources.fabbisogno_specifico_orario_me
            Case E_TABELLA.UTA_C_Qv
                Testo_Riga = "Qv"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_C.Qv(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.fabbisogno_aggiuntivo_per_vent
        End Select

        Tabella_Riga_UTA(UTA)

    End Sub

    ''' <summary>
    ''' Builds one heating row of an air handling unit. Temperatures and air mass are not scaled,
    ''' while the heating-coil energy is multiplied by coeff_Um.
    ''' </summary>
    Private Sub CreazioneRiga_UTA_H(UTA As cl_UTA)
        On Error Resume Next

        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella
            Case E_TABELLA.UTA_H_Teta_int_ext
                Testo_Riga = "Teta,int,ext"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Teta_int_ext(i)
                Next
                Testo_legenda = My.Resources.temperatura_dell_aria_in_ingre

            Case E_TABELLA.UTA_H_Teta_in_re
                Testo_Riga = "Teta,in,re"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Teta_in_re(i)
                Next
                Testo_legenda = My.Resources.temperatura_in_ingresso_al_rec

            Case E_TABELLA.UTA_H_Teta_out_re
                Testo_Riga = "Teta,out,re"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Teta_out_re(i)
                Next
                Testo_legenda = My.Resources.temperatura_in_uscita_dal_recu

            Case E_TABELLA.UTA_H_Massa
                Testo_Riga = "Massa d'aria movimentata"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Massa_aria(i)
                Next
                Testo_legenda = My.Resources.Massa_d_aria_movimentata_dal_v

            Case E_TABELLA.UTA_H_Qh_risc_nd
                Testo_Riga = "Qh,risc,nd"
                For i = 0 To 11
                    Valore(i) = UTA.OUT_H.Qh_risc_nd(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.fabbisogno_di_energia_termica_

        End Select

        Tabella_Riga_UTA(UTA)

	End Sub

	''' <summary>
	''' Fills Valore for one generation row from the service output OUT, then appends it. The
	''' efficiency case depends on cells already written for Qgn,in.
	''' </summary>
	Private Sub CreazioneRiga_Generazione(gen_XML As clGeneratoreBase_XML, OUT As clGeneratore_Calcolo_2013_OUTPUT_PerServizio)
        On Error Resume Next

        Array.Clear(Valore, 0, 12)

        Select Case qualeTabella
            Case E_TABELLA.Generazione_Qgn_out
                Testo_Riga = "Qgn,out"
                For i = 0 To 11
                    Valore(i) = OUT.Qgn_out(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos

            Case E_TABELLA.Generazione_FC_gn
                Testo_Riga = "FC,gn"
                For i = 0 To 11
                    Valore(i) = OUT.Fc_gn(i)
                Next
                Testo_legenda = My.Resources.fattore_di_carico_del_generato1

            Case E_TABELLA.Generazione_Ql_gn
                Testo_Riga = "Ql,gn"
                For i = 0 To 11
                    Valore(i) = OUT.Ql_gn(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.perdite_del_sottosistema_di_ge

            Case E_TABELLA.Generazione_Qgn_in
                Testo_Riga = "Qgn,in"

                ' Heat pumps and cogenerators are reloaded from XML to read PompaElettrica, and
                ' electric generators are electric by category. This picks the electrical input
                ' array over the ordinary input.
                Dim elettrica = False
                If gen_XML.categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen_XML.categoria = E_CATEGORIA_GENERATORE.COGENERAZIONE Then
                    Dim PDC As New clPompaDiCalore(folderTemp, gen_XML.GUID_appartenenza, E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gen_XML.Servizio)
                    PDC.CaricaDaXML(gen_XML.GUID_XML, gen_XML.GUID_appartenenza)
                    elettrica = PDC.PompaElettrica
                    PDC = Nothing
                ElseIf gen_XML.categoria = E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                    elettrica = True
                End If


                For i = 0 To 11
                    If elettrica Then
                        Valore(i) = OUT.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i) * coeff_Um
                    Else
                        Valore(i) = OUT.Qgn_in(i) * coeff_Um
                    End If
                Next
                Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott

            Case E_TABELLA.Generazione_Qaux_gn
                Testo_Riga = "Qaux,gn"
                For i = 0 To 11
                    Valore(i) = OUT.Qaux_gn(i) * coeff_Um
                Next
                Testo_legenda = My.Resources.fabbisogno_di_energia_elettric0

            Case E_TABELLA.Generazione_eta_gn
                Testo_Riga = "η,gn"
                ' Under legge90_lombardia the stored monthly efficiency is shown directly.
                ' Otherwise it is computed from the displayed values.
                If legge90_lombardia Then
                    For i = 0 To 11
                        Valore(i) = OUT.Etag_gn(i)
                    Next
                Else
                    For i = 0 To 11
                        If OUT.Qgn_out(i) = 0 Then
                            Valore(i) = 0
                        Else
                            ' When this runs, nRiga is the Qaux,gn row just added, so nRiga - 1 is
                            ' the Qgn,in row. Its cells already hold input times coeff_Um, so the
                            ' unit factor cancels in the ratio.
                            Dim QgnInElettrico = CDbl(Grid(nRiga - 1, 5 + i).CellValue)
                            If QgnInElettrico = 0 Then
                                ' Output without recorded input is written as NaN. The totals
                                ' average below then skips that month.
                                Valore(i) = Double.NaN
                            Else
                                ' Example: an output of 1200 and a displayed input of 400 give an
                                ' efficiency of 3.0.
                                Valore(i) = (OUT.Qgn_out(i) * coeff_Um) / QgnInElettrico
                            End If
                        End If
                    Next
                End If
                Testo_legenda = My.Resources.efficienza_del_sistema_di_gene

        End Select

        Tabella_Riga_Generazione()
    End Sub




    ''' <summary>
    ''' Draws a black bottom border across every non-spacer column of the current row, closing the
    ''' table above it.
    ''' </summary>
    Private Sub Tabella_Chiusura()
        On Error Resume Next

        For j = 1 To nColonne
            If j <> E_COLONNA.Spazio_1 And j <> E_COLONNA.Spazio_2 And j <> E_COLONNA.Spazio_inizio And j <> E_COLONNA.Spazio_3 Then Grid_Cella_RigaSottoNera(nRiga, j)
        Next

    End Sub

    ''' <summary>
    ''' Writes a small one-value table: a service header, the effective flow share of the supply or
    ''' return fan, and a closing border.
    ''' </summary>
    Private Sub Tabella_UTA_1Colonna(UTA As cl_UTA, singoloServizio As E_SINGOLO_SERVIZIO, Mandata As Boolean)
        On Error Resume Next

        Tabella1Colonna_Intestazione(singoloServizio)

        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                If Mandata = True Then
                    Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "-", UTA.OUT_H.VentilatoreMandata_PercPortataEffettiva)
                Else
                    Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "-", UTA.OUT_H.VentilatoreRipresa_PercPortataEffettiva)
                End If
            Case E_SINGOLO_SERVIZIO.C
                If Mandata = True Then
                    Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "-", UTA.OUT_C.VentilatoreMandata_PercPortataEffettiva)
                Else
                    Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "-", UTA.OUT_C.VentilatoreRipresa_PercPortataEffettiva)
                End If
        End Select

        Tabella1Colonna_Chiusura()

    End Sub

    ''' <summary>
    ''' Appends one row of a one-column table: label in Cosa, unit in Um and the value in the Gen
    ''' column.
    ''' </summary>
    Private Sub Tabella1Colonna_Riga(Testo As String, UM As String, valore As Double)
        On Error Resume Next

        aggiungiRiga()

        Grid(nRiga, 2).Text = Testo
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid(nRiga, 4).Text = UM
        Grid(nRiga, 4).HorizontalAlignment = GridHorizontalAlignment.Right
        Grid(nRiga, 5).CellValue = valore


        ' Borders stop at Gen because these tables are only as wide as the first month column.
        For i = E_COLONNA.Spazio_inizio To E_COLONNA.Gen
            If i = E_COLONNA.Cosa OrElse i = E_COLONNA.Um Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            If i <> E_COLONNA.Spazio_inizio AndAlso i <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, i)
                Grid_Cella_RigaSottoGrigia(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Closes a one-column table with a black bottom border from Cosa to Gen.
    ''' </summary>
    Private Sub Tabella1Colonna_Chiusura()
        On Error Resume Next

        For i = E_COLONNA.Spazio_inizio To E_COLONNA.Gen

            If i <> E_COLONNA.Spazio_inizio AndAlso i <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSottoNera(nRiga, i)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Header for a one-column table: service name, "Um", and an empty value cell, with a grey
    ''' fill.
    ''' </summary>
    Private Sub Tabella1Colonna_Intestazione(singoloServizio As E_SINGOLO_SERVIZIO)
        On Error Resume Next

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Right

        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                Grid(nRiga, 2).Text = My.Resources.Riscaldamento
            Case E_SINGOLO_SERVIZIO.W
                Grid(nRiga, 2).Text = My.Resources.ACS
            Case E_SINGOLO_SERVIZIO.C
                Grid(nRiga, 2).Text = My.Resources.Raffrescamento
            Case Else
                Grid(nRiga, 2).Text = ""
        End Select
        Grid(nRiga, 4).Text = "Um"
        Grid(nRiga, 5).Text = ""

        For i = E_COLONNA.Spazio_inizio To E_COLONNA.Gen
            If i = E_COLONNA.Cosa OrElse i = E_COLONNA.Um Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            If i <> E_COLONNA.Spazio_inizio AndAlso i <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, i)
                Grid_Cella_RigaSottoNera(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Appends an air handling unit row. The unit cell depends on the row kind, and the totals cell
    ''' shows "-" for temperatures and ValoreStagionale otherwise.
    ''' </summary>
    Private Sub Tabella_Riga_UTA(UTA As cl_UTA)
        On Error Resume Next

        Dim riq = True

        aggiungiRiga()

        Grid(nRiga, 2).Text = Testo_Riga
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Temperatures, mass and enthalpy have fixed units. Energy rows use Testo_Um from the base
        ' class.
        Select Case qualeTabella
            Case E_TABELLA.UTA_H_Teta_int_ext, E_TABELLA.UTA_H_Teta_in_re, E_TABELLA.UTA_H_Teta_out_re
                Grid(nRiga, 4).Text = "°C"
            Case E_TABELLA.UTA_H_Massa
                Grid(nRiga, 4).Text = "kg"
            Case E_TABELLA.UTA_C_Ht, E_TABELLA.UTA_C_Qvmh
                Grid(nRiga, 4).Text = "kJ/kg"

            Case Else
                Grid(nRiga, 4).Text = Testo_Um
        End Select

        Grid(nRiga, 4).HorizontalAlignment = GridHorizontalAlignment.Right

        For i = 0 To 11
            Dim col = i + E_COLONNA.Gen
            If riq Then
                Grid(nRiga, col).CellValue = Me.Valore(i)
            Else
                Grid(nRiga, col).Text = "-"
            End If
        Next

        If riq Then
            Select Case qualeTabella
                Case E_TABELLA.UTA_H_Teta_int_ext, E_TABELLA.UTA_H_Teta_in_re, E_TABELLA.UTA_H_Teta_out_re
                    Grid(nRiga, E_COLONNA.Totale).Text = "-"
                Case Else
                    Grid(nRiga, E_COLONNA.Totale).CellValue = ValoreStagionale
            End Select
        Else
            Grid(nRiga, E_COLONNA.Totale).Text = "-"

        End If


        ' Black left borders on Cosa, Um, Totale and Legenda separate the blocks. Non-spacer cells
        ' get a grey bottom border and a black right border, so the spacers stay blank.
        For i = 1 To nColonne
            If i = E_COLONNA.Cosa Or i = E_COLONNA.Um Or i = E_COLONNA.Totale Or i = E_COLONNA.Legenda Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            If i <> E_COLONNA.Spazio_inizio And i <> E_COLONNA.Spazio_1 And i <> E_COLONNA.Spazio_2 And i <> E_COLONNA.Spazio_3 Then
                Grid_Cella_RigaSottoGrigia(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Appends a generation or bin row: unit by kind, twelve month values, a totals cell and the
    ''' legend text, then the borders.
    ''' </summary>
    Private Sub Tabella_Riga_Generazione()
        On Error Resume Next

        aggiungiRiga()

        Grid(nRiga, 2).Text = Testo_Riga
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
        ' Ratios, load factors and COP values have no unit ("-"), bin durations are in hours and
        ' bin temperatures in °C. Energy rows use Testo_Um.
        Select Case qualeTabella
            Case E_TABELLA.Generazione_FC_gn, E_TABELLA.Generazione_eta_gn, E_TABELLA.Pdc_BIN_h_eta, E_TABELLA.Pdc_BIN_w_eta, E_TABELLA.Pdc_BIN_h_cop, E_TABELLA.Pdc_BIN_w_cop, E_TABELLA.Pdc_BIN_h_f, E_TABELLA.Pdc_BIN_w_f, E_TABELLA.Pdc_BIN_h_coppl, E_TABELLA.Pdc_BIN_w_coppl
                Grid(nRiga, 4).Text = "-"
            Case E_TABELLA.Pdc_BIN_h_t, E_TABELLA.Pdc_BIN_w_t
                Grid(nRiga, 4).Text = "h"
            Case E_TABELLA.Pdc_BIN_h_c, E_TABELLA.Pdc_BIN_w_c, E_TABELLA.Pdc_BIN_h_h, E_TABELLA.Pdc_BIN_w_h
                Grid(nRiga, 4).Text = "°C"
            Case Else
                Grid(nRiga, 4).Text = Testo_Um
        End Select

        Grid(nRiga, 4).HorizontalAlignment = GridHorizontalAlignment.Right

        For i = 0 To 11
            Dim col = i + E_COLONNA.Gen
			Grid(nRiga, col).CellValue = Me.Valore(i)
			' Relies on the Pdc_BIN members being contiguous. Non-zero months in bin rows get a
			' light grey fill so the populated months stand out.
			If qualeTabella >= E_TABELLA.Pdc_BIN_h_t AndAlso qualeTabella <= E_TABELLA.Pdc_BIN_w_coppl Then
				If Me.Valore(i) <> 0 Then
					Grid_Cella_RiempimentoGrigioChiaro(nRiga, col)
				End If
			End If
		Next

        ' A yearly total has no meaning for load factors or bin quantities, so these show "-".
        Select Case qualeTabella
            Case E_TABELLA.Generazione_FC_gn, E_TABELLA.Pdc_BIN_h_t, E_TABELLA.Pdc_BIN_w_t, E_TABELLA.Pdc_BIN_h_c, E_TABELLA.Pdc_BIN_w_c, E_TABELLA.Pdc_BIN_h_h, E_TABELLA.Pdc_BIN_w_h, E_TABELLA.Pdc_BIN_h_eta, E_TABELLA.Pdc_BIN_w_eta, E_TABELLA.Pdc_BIN_h_cop, E_TABELLA.Pdc_BIN_w_cop, E_TABELLA.Pdc_BIN_h_f, E_TABELLA.Pdc_BIN_w_f, E_TABELLA.Pdc_BIN_h_coppl, E_TABELLA.Pdc_BIN_w_coppl
                Grid(nRiga, E_COLONNA.Totale).Text = "-"
            Case E_TABELLA.Generazione_eta_gn
                ' Efficiency totals average only the finite positive months. For example, 3.0,
                ' 2.0, one NaN and nine zeros give (3.0 + 2.0) / 2 = 2.5, and "-" is shown when no
                ' month qualifies.
                Dim count = 0
                Dim tot = 0.0
                For i = 0 To 11
                    If Double.IsNaN(Me.Valore(i)) = False AndAlso Me.Valore(i) > 0 Then
                        count += 1
                        tot += Me.Valore(i)
                    End If
                Next
                If count = 0 Then
                    Grid(nRiga, E_COLONNA.Totale).Text = "-"
                Else
                    Grid(nRiga, E_COLONNA.Totale).CellValue = tot / count
                End If

            ' Energy rows show ValoreStagionale from the base class.
            Case Else
                Grid(nRiga, E_COLONNA.Totale).CellValue = ValoreStagionale
        End Select


        Grid(nRiga, E_COLONNA.Legenda).Text = Testo_legenda
        Grid(nRiga, E_COLONNA.Legenda).HorizontalAlignment = GridHorizontalAlignment.Left

        For i = 1 To nColonne
            If i = E_COLONNA.Cosa Or i = E_COLONNA.Um Or i = E_COLONNA.Totale Or i = E_COLONNA.Legenda Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            If i <> E_COLONNA.Spazio_inizio And i <> E_COLONNA.Spazio_1 And i <> E_COLONNA.Spazio_2 And i <> E_COLONNA.Spazio_3 Then
                Grid_Cella_RigaSottoGrigia(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Month header for the monthly tables. It shows the service name, "Um", the twelve month
    ''' labels, TOTALI and LEGENDA, with black borders and a grey fill on every non-spacer column.
    ''' </summary>
    Private Sub Tabella_Intestazione(singoloServizio As E_SINGOLO_SERVIZIO)
        On Error Resume Next

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Right

        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                Grid(nRiga, 2).Text = My.Resources.Riscaldamento
            Case E_SINGOLO_SERVIZIO.W
                Grid(nRiga, 2).Text = My.Resources.ACS
            Case E_SINGOLO_SERVIZIO.C
                Grid(nRiga, 2).Text = My.Resources.Raffrescamento
            Case Else
                Grid(nRiga, 2).Text = ""
        End Select
        Grid(nRiga, 4).Text = "Um"

		' Columns 5 to 16 are Gen to Dic in E_COLONNA.
		Grid(nRiga, 5).Text = My.Resources.GEN0
		Grid(nRiga, 6).Text = My.Resources.FEB0
		Grid(nRiga, 7).Text = My.Resources.MAR0
		Grid(nRiga, 8).Text = My.Resources.APR0
		Grid(nRiga, 9).Text = My.Resources.MAG0
		Grid(nRiga, 10).Text = My.Resources.GIU0
		Grid(nRiga, 11).Text = My.Resources.LUG0
		Grid(nRiga, 12).Text = My.Resources.AGO0
		Grid(nRiga, 13).Text = My.Resources._SET0
		Grid(nRiga, 14).Text = My.Resources.OTT0
		Grid(nRiga, 15).Text = My.Resources.NOV0
		Grid(nRiga, 16).Text = My.Resources.DIC0


		Grid(nRiga, E_COLONNA.Totale).Text = My.Resources.TOTALI
        Grid(nRiga, E_COLONNA.Legenda).Text = My.Resources.LEGENDA

        For i = E_COLONNA.Spazio_inizio To nColonne
            If i = E_COLONNA.Cosa Or i = E_COLONNA.Um Or i = E_COLONNA.Totale Or i = E_COLONNA.Legenda Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            If i <> E_COLONNA.Spazio_inizio And i <> E_COLONNA.Spazio_1 And i <> E_COLONNA.Spazio_2 And i <> E_COLONNA.Spazio_3 Then
                Grid_Cella_RigaSopraNera(nRiga, i)
                Grid_Cella_RigaSottoNera(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes a two-row box: a header ("Um" and "LEGENDA"), then the SPF value with its legend. The
    ''' legend text sits in a merged cell starting at Feb.
    ''' </summary>
    Private Sub Tabella_IndiceSPF(gen_CALCOLO As clGeneratore_Calcolo_2013, elettrica As Boolean)
        On Error Resume Next

        ' The merged legend is made about as wide as the Legenda column. With widths of 400 and
        ' 58.5, CInt(5 + 6.84) gives 12, so the span runs from Feb (6) to column 12.
        Dim coloreNeroFinoAColonna = CInt(5 + (_Grid.ColWidths(E_COLONNA.Legenda) / _Grid.ColWidths(E_COLONNA.Gen)))

        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Right
        Grid(nRiga, E_COLONNA.Um).Text = My.Resources.Um

        Grid(nRiga, E_COLONNA.Gen).Text = ""
        ' The merge anchors at Feb, so the border loops below only run up to Feb.
        CoveredRanges(nRiga, E_COLONNA.Feb, nRiga, coloreNeroFinoAColonna)
        Grid(nRiga, E_COLONNA.Feb).Text = My.Resources.LEGENDA

        For i = E_COLONNA.Spazio_inizio To E_COLONNA.Feb
            If i = E_COLONNA.Cosa OrElse i = E_COLONNA.Um Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            If i <> E_COLONNA.Spazio_inizio AndAlso i <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, i)
                Grid_Cella_RigaSottoNera(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
            End If
        Next


        aggiungiRiga()
        ' Labelled "SPER" only when the 0.46 division was applied: terzaSerieFAQ is True and the
        ' unit is not electric.
        Grid(nRiga, E_COLONNA.Cosa).Text = IIf((terzaSerieFAQ = False) OrElse (elettrica = True), "SPF", "SPER")
        Grid(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid(nRiga, E_COLONNA.Um).Text = "-"
        Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Right
        ' Typed as Double so the cell formats the stored SPF as a number.
        Grid(nRiga, E_COLONNA.Gen).CellValue = gen_CALCOLO.SPF
        Grid(nRiga, E_COLONNA.Gen).CellValueType = GetType(Double)

        CoveredRanges(nRiga, E_COLONNA.Feb, nRiga, coloreNeroFinoAColonna)
        Grid(nRiga, E_COLONNA.Feb).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid(nRiga, E_COLONNA.Feb).Text = My.Resources.fattore_di_rendimento_stagiona

        For i = E_COLONNA.Spazio_inizio To E_COLONNA.Feb
            If i = E_COLONNA.Cosa OrElse i = E_COLONNA.Um Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            If i <> E_COLONNA.Spazio_inizio AndAlso i <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSottoNera(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
            End If
        Next

        aggiungiRiga()
    End Sub

    ''' <summary>
    ''' Writes a two-row box like Tabella_IndiceSPF, showing a biomass generator's reduction factor
    ''' as a percentage with its legend.
    ''' </summary>
    Private Sub Tabella_RiduzioneBiomassa(gen_XML As clGeneratoreBase_XML, SI_H As cl_SistemaImpiantistico_H)
        On Error Resume Next

        Dim coloreNeroFinoAColonna = CInt(5 + (_Grid.ColWidths(E_COLONNA.Legenda) / _Grid.ColWidths(E_COLONNA.Gen)))

        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Right
        Grid(nRiga, E_COLONNA.Um).Text = My.Resources.Um

        Grid(nRiga, E_COLONNA.Gen).Text = ""
        CoveredRanges(nRiga, E_COLONNA.Feb, nRiga, coloreNeroFinoAColonna)
        Grid(nRiga, E_COLONNA.Feb).Text = My.Resources.LEGENDA

        For i = E_COLONNA.Spazio_inizio To E_COLONNA.Feb
            If i = E_COLONNA.Cosa OrElse i = E_COLONNA.Um Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            If i <> E_COLONNA.Spazio_inizio AndAlso i <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, i)
                Grid_Cella_RigaSottoNera(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
            End If
        Next

		' Loads the biomass generator from its XML definition, which is one of the two possible
		' sources of the reduction factor.
		Dim pdc = New clGeneratore_Biomassa(folderTemp, gen_XML.GUID_appartenenza, gen_XML.Servizio)
		pdc.CaricaDaXML(gen_XML.GUID_XML, gen_XML.GUID_appartenenza)

		aggiungiRiga()
		Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Fattore_di_riduzione
		Grid(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left
		Grid(nRiga, E_COLONNA.Um).Text = "%"
		Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Right
		' Starts at 1 (100 %). It stays 1 only if the call that should compute it fails.
		Dim riduzione As Single = 1.0F
		' When the project optimizes multi-purpose systems and the heating system exists and is
		' not hydronic, the factor comes from that system. Otherwise it comes from the generator
		' itself.
		If progettoCorrente.OttimizzaCalcoloPolivalenti AndAlso SI_H IsNot Nothing AndAlso SI_H.IsIdronico = False Then
			riduzione = SI_H.RiduzioneBiomassaPolivalente(Edificio, progettoCorrente)
		Else
			riduzione = pdc.RiduzioneBiomassaPolivalente(Edificio, progettoCorrente)
		End If
		' Shown as a whole percentage: 0.734 becomes 73.4, formatted as "73".
		Grid(nRiga, E_COLONNA.Gen).CellValue = (riduzione * 100).ToString("N0")
		Grid(nRiga, E_COLONNA.Gen).CellValueType = GetType(Double)

        CoveredRanges(nRiga, E_COLONNA.Feb, nRiga, coloreNeroFinoAColonna)
        Grid(nRiga, E_COLONNA.Feb).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid(nRiga, E_COLONNA.Feb).Text = My.Resources.quota_di_energia_fornita_dalla
        pdc = Nothing

        For i = E_COLONNA.Spazio_inizio To E_COLONNA.Feb
            If i = E_COLONNA.Cosa OrElse i = E_COLONNA.Um Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            If i <> E_COLONNA.Spazio_inizio AndAlso i <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSottoNera(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
            End If
        Next

        ' Adds a spacer row so the next table starts below a gap.
        aggiungiRiga()
    End Sub

End Class
