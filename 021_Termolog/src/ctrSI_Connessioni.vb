' Builds a zone-by-system connection table in a Syncfusion grid for one service at a time.
' New_Load_H, New_Load_C or New_Load_W walks the project's zones and writes, for each zone, a
' header row, rows for the plant systems it uses (a single row for W) and a merged separator row,
' storing building, unit, zone and system identifiers in cell Tags. Those Tags drive the rest:
' cmbView_SelectedIndexChanged hides rows whose Tag differs from the selected key and then calls
' SistemaColonne to size the columns, and a double click turns the row's Tags into a
' pipe-separated string raised through GoToElement. The constructor runs initForm first so the
' header texts and view choices exist; each loader then rebuilds every row and reapplies the
' current view. Every routine runs under On Error Resume Next, so a failing statement is skipped
' and the next one runs.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ClGlobal

''' <summary>
''' Row layout written by the loaders: row 0 holds the headers, and each zone gets a header row with
''' its name, one row per listed system, and a covered separator row. Every one of these rows
''' carries the building GUID in column 1's Tag, the unit GUID in column 2's, the zone id in column
''' 3's, and in column 4's either the system GUID or an empty string; the view filter and the
''' double-click handler read exactly these Tags.
''' </summary>
Public Class ctrSI_Connessioni
    ''' <summary>
    ''' Zero loads every zone. Any other value restricts the loaders to the zone with that id and
    ''' makes them list every active system for it, not only the ones the zone uses.
    ''' </summary>
    Public idZona As Integer

    ''' <summary>
    ''' Grid column indexes; column 0 is the row header, hidden in initForm. The W loader uses only
    ''' 1 to 6 and shows its connected marker under priorita and its central plant under tipo, so
    ''' the terminal, power and centrale columns exist only in the 11-column H and C layouts.
    ''' </summary>
    Enum E_COL
        edificio = 1
        ui = 2
        zona = 3
        si = 4
        priorita = 5
        tipo = 6

        term1 = 7
        pot1 = 8

        term2 = 9
        pot2 = 10

        centrale = 11
    End Enum

    ''' <summary>
    ''' Called once from the constructor: styles the grid, writes the 11-column header row and fills
    ''' the view combo.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        ' formatta griglia 
        Call Strumenti.Griglia.initGriglia(gridZoneSI, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        gridZoneSI.Font = Strumenti.Programma.fontNuovo
        gridZoneSI.NumberedRowHeaders = False
        gridZoneSI.Properties.RowHeaders = False
        gridZoneSI.AllowColumnResizeUsingCellBoundaries = False
        gridZoneSI.AllowDragSelectedCols = False
        gridZoneSI.AllowDragSelectedRows = False
        ' Whole rows are selected and alpha-blended over the cell colours, which is how the
        ' loaders highlight the header rows of zones belonging to GUID_UI.
        gridZoneSI.AllowSelection = GridSelectionFlags.Row Or GridSelectionFlags.AlphaBlend

        ' popola griglia
        gridZoneSI.ColCount = 11
        gridZoneSI(0, E_COL.edificio).Text = My.Resources.Edificio
        gridZoneSI(0, E_COL.ui).Text = My.Resources.Unità_immobiliare
        gridZoneSI(0, E_COL.zona).Text = My.Resources.ZONA0
        gridZoneSI(0, E_COL.si).Text = My.Resources.SISTEMA_IMPIANTISTICO
        gridZoneSI(0, E_COL.priorita).Text = My.Resources.PRIORITÀ
        gridZoneSI(0, E_COL.tipo).Text = My.Resources.TIPO
        gridZoneSI(0, E_COL.term1).Text = My.Resources.TERMINALE_1
        gridZoneSI(0, E_COL.pot1).Text = "P [W]"

        gridZoneSI(0, E_COL.term2).Text = My.Resources.TERMINALE_2
        gridZoneSI(0, E_COL.pot2).Text = "P [W]"
        gridZoneSI(0, E_COL.centrale).Text = "Centrale"

        gridZoneSI.ColStyles(E_COL.pot1).HorizontalAlignment = GridHorizontalAlignment.Right
        gridZoneSI.ColStyles(E_COL.pot2).HorizontalAlignment = GridHorizontalAlignment.Right


        ' Row 0 is the header row, so this styles each header cell from column 1 to ColCount.
        For i As Integer = 1 To gridZoneSI.ColCount
            gridZoneSI(0, i).Font.Bold = True
            gridZoneSI(0, i).TextColor = Color.Gray
            gridZoneSI(0, i).BackColor = Color.White
        Next

        gridZoneSI.ColStyles(E_COL.priorita).HorizontalAlignment = GridHorizontalAlignment.Center
        gridZoneSI.ColStyles(E_COL.tipo).HorizontalAlignment = GridHorizontalAlignment.Center
        gridZoneSI.ColStyles(E_COL.term1).HorizontalAlignment = GridHorizontalAlignment.Center
        gridZoneSI.ColStyles(E_COL.term2).HorizontalAlignment = GridHorizontalAlignment.Center

        ' BeginUpdate/EndUpdate avoid a redraw per Add; the item order matters because
        ' cmbView_SelectedIndexChanged branches on SelectedIndex 0, 1 and 2.
        With Me.cmbView
            .BeginUpdate()
            .Items.Add("Tutto")
            .Items.Add("Solo edificio selezionato")
            .Items.Add("Solo unità immobiliare selezionata")
            .EndUpdate()
            ' Moving from no selection to index 0 raises SelectedIndexChanged, so the filter and
            ' SistemaColonne already run once here on the still empty grid.
            .SelectedIndex = 0
        End With


    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the H service: a header row per zone with its priority or parallel
    ''' mode, one row per active H system in priority order showing first and second terminal with
    ''' design power and the linked central plant, then a merged separator row. GUID_UI must be set
    ''' before the call for the header preselection to apply.
    ''' </summary>
    Public Sub New_Load_H()
        On Error Resume Next

        Dim idx As Integer
        Dim num_ram As Integer


        ' Servizio decides how gridZoneSI_CellDoubleClick maps clicked columns to targets.
        Me.Servizio = clDati.E_SINGOLO_SERVIZIO.H


        ProgressBarX1.Value = 0
        ' The bar's scale is the zone count, but it advances by Step only once every
        ' step_progress+1 zones, as counted at the end of the zone loop.
        ProgressBarX1.Maximum = prog.IstanzaProprieta.gb_numZone
        ProgressBarX1.Visible = True

        ProgressBarX1.Refresh()
        ' DoEvents lets the bar paint before the long loop starts.
        Application.DoEvents()

        ' Active H systems of the current state; every zone is checked against this same list.
        Dim ListaSI As cl_Collezione_SistemaImpiantistico_H = ClGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")

        ' One connection shared by every RecuperaZonaDaDB call below and closed after the loop.
        Dim cnn As SqlServerCe.SqlCeConnection = ApriConnessioneDB(False)
        Dim LaZona As clZonaRiscaldata_11300 = Nothing

        ' i is the grid row being written; right after each RowCount += 1 below, i equals
        ' RowCount, so the two must always be advanced together.
        Dim i As Integer = 1

        Dim ramificazione As cl_Ramificazione_H = Nothing
        Dim Ui As UnitàImmobiliare
        Dim ed As Contabilizzazione.Edificio

        Dim step_progress As Integer = 1
        Dim progress_bar_step As Integer

        ' Example: 50 zones give step_progress 10, while 5 or 500 zones give 25. And evaluates
        ' both comparisons, which only read the count.
        Select Case prog.IstanzaProprieta.gb_numZone > 10 And prog.IstanzaProprieta.gb_numZone < 100
            Case True
                step_progress = 10
            Case Else
                step_progress = 25
        End Select

        progress_bar_step = step_progress

        ' Central plants searched for each system row to fill the centrale column; the list may be
        ' Nothing, which the row loop checks.
        Dim listaCentrali As List(Of cl_CentraleTermica) = ClGlobal.edificio.Get_CentraliTermiche_Attive_H(prog, "STATODIFATTO")

        With Me.gridZoneSI
            .BeginUpdate()
            .Properties.DisplayHorzLines = False
            .Properties.DisplayVertLines = False
            .DefaultRowHeight = 22
            .ListBoxSelectionMode = Windows.Forms.SelectionMode.None
            .Selections.Clear()
            ' RowCount 0 drops the rows of a previous load so a repeated call starts clean; the
            ' header texts in row 0 remain.
            .RowCount = 0
            ProgressBarX1.Step = step_progress
            For idi As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                'Controlla se deve essere considerata
                If Me.idZona <> 0 AndAlso prog.IstanzaProprieta.gb_Zone(idi).id <> Me.idZona Then Continue For
                With prog.IstanzaProprieta.gb_Zone(idi)
                    ' The selection is added for row i just before the row is created, so zones of
                    ' GUID_UI get their header row highlighted.
                    If GUID_UI = prog.IstanzaProprieta.gb_Zone(idi).GUIDUI_ZR Then
                        gridZoneSI.Selections.Add(GridRangeInfo.Row(i))
                    End If

                    gridZoneSI.RowCount += 1
                    ' Unit and building are resolved from the zone's unit GUID; a missing building
                    ' is replaced by an empty Edificio so that Nome and GUID can still be read
                    ' below.
                    Ui = ClGlobal.edificio.UnitàImmobiliari.Find(.GUIDUI_ZR)
                    ed = ClGlobal.edificio.Edifici.Find(Ui.Edificio)
                    If ed Is Nothing Then ed = New Contabilizzazione.Edificio
                    gridZoneSI(i, E_COL.edificio).Text = ed.Nome
                    gridZoneSI(i, E_COL.ui).Text = Ui.Nome

                    gridZoneSI(i, E_COL.zona).Text = .Nome
                    ' Zone id, building GUID and unit GUID go into Tags that the view filter and
                    ' the double-click handler read back; the empty system Tag marks this row as a
                    ' zone header rather than a system row.
                    gridZoneSI(i, E_COL.zona).Tag = .id
                    gridZoneSI(i, E_COL.edificio).Tag = ed.GUID

                    gridZoneSI(i, E_COL.ui).Tag = Ui.GUID

                    gridZoneSI(i, E_COL.si).Tag = ""

                    gridZoneSI.RowStyles(i).Borders.Bottom = Strumenti.Griglia.bordoGriglia

                    ' LaZona is replaced by a fresh object read over the shared connection, so
                    ' nothing carries over from the previous zone.
                    RecuperaZonaDaDB(.id, LaZona, cnn)
                    ' Scrive intestazione zona
                    gridZoneSI(i, E_COL.priorita).Text = IIf(LaZona.boolSI_H_ConPriorita, My.Resources.Priorità0, My.Resources.Parallelo)
                    ' popola lista ramificazioni della zona ordinate per priorita se presenti
                    Dim orderedList As New SortedList(Of Integer, cl_SistemaImpiantistico_H)
                    ' Keys give the display order: with priority, the first ramification's
                    ' NPriorita_SI_utilizzato minus 1 (priorities 1, 2, 3 become keys 0, 1, 2); in
                    ' parallel mode, the system's index in ListaSI.
                    For i_count As Integer = 0 To ListaSI.Count - 1
                        ramificazione = GetRam_di_SI_H_corrente(ListaSI.Item(i_count).GUID, LaZona, True, False)
                        ' IIf evaluates both branches, so NPriorita_SI_utilizzato is read even in
                        ' parallel mode; if the zone has no ramification for this system the read
                        ' fails and On Error Resume Next skips the whole Add, leaving the system
                        ' out. A repeated key makes SortedList.Add throw, and that system is
                        ' skipped the same way.
                        orderedList.Add(IIf(LaZona.boolSI_H_ConPriorita, ramificazione.NPriorita_SI_utilizzato - 1, i_count), ListaSI.Item(i_count))
                    Next


                    'Popolo griglia con la ramificazioni ordinate per priorita se presente
                    idx = 1
                    ' num_ram counts the system rows written for this zone; idx numbers them 1, 2,
                    ' 3 in key order, independent of the stored priority values.
                    num_ram = 0
                    ' orderedList(ii) looks up by key, so the loop runs over the keys themselves,
                    ' in order, even when some are missing.
                    For Each ii As Integer In orderedList.Keys
                        ' With a single zone loaded (idZona set), every system in the list gets a
                        ' row; otherwise only those the zone uses in the current state. Or
                        ' evaluates both sides, so Get_Utilizza_Un_SI_H runs either way.
                        If idZona <> 0 Or LaZona.Get_Utilizza_Un_SI_H(orderedList(ii).GUID, "STATODIFATTO") Then
                            num_ram = num_ram + 1
                            i += 1
                            gridZoneSI.RowCount += 1

                            ' System rows repeat the zone, building and unit Tags of their header
                            ' so the view filter hides or shows them together, and add the system
                            ' GUID.
                            gridZoneSI(i, E_COL.zona).Tag = .id
                            gridZoneSI(i, E_COL.edificio).Tag = ed.GUID
                            gridZoneSI(i, E_COL.ui).Tag = Ui.GUID
                            gridZoneSI(i, E_COL.si).Tag = orderedList(ii).GUID
                            gridZoneSI(i, E_COL.si).Text = orderedList(ii).Codice & " - " & orderedList(ii).Nome
                            gridZoneSI(i, E_COL.tipo).BackgroundImageMode = GridBackgroundImageMode.BottomLeft
                            ' The type column gets an icon per typology; only hydronic systems
                            ' also get an analytic or precomputed suffix on the system name.
                            Select Case orderedList(ii).Tipologia
                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.aeraulico
                                    gridZoneSI(i, E_COL.tipo).BackgroundImage = My.Resources.Resources.aeraulico_caldo_16
                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.diretto
                                    gridZoneSI(i, E_COL.tipo).BackgroundImage = My.Resources.Resources.diretto_caldo_16
                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.idronico
                                    gridZoneSI(i, E_COL.tipo).BackgroundImage = My.Resources.Resources.idronico_caldo_16

                                    ' aggiungo indicazione se analitico o precalcolato
                                    If orderedList(ii).Distribuzione_E_Analitica Then
                                        gridZoneSI(i, E_COL.si).Text &= " (analitico)"
                                    Else
                                        gridZoneSI(i, E_COL.si).Text &= " (precalcolato)"
                                    End If
                            End Select

                            ' recupera ramificazione che si sta valorizzando e popola colonna priorita condiviso il numero di sitema impiantistico utilizzato
                            ramificazione = GetRam_di_SI_H_corrente(orderedList(ii).GUID, LaZona, True, False)

                            ' Example: with priority and three systems listed the rows show 1, 2,
                            ' 3; in parallel mode each shows -.
                            gridZoneSI(i, E_COL.priorita).Text = IIf(LaZona.boolSI_H_ConPriorita, idx.ToString, "-")
                            idx += 1

                            ' primo terminale di scarico / erogazione e potenza
                            gridZoneSI(i, E_COL.term1).Text = ramificazione.Stampa_Emissione_TerminaleErogazione

                            ' N0 formats the design power with group separators and no decimals,
                            ' following the current culture.
                            gridZoneSI(i, E_COL.pot1).Text = ramificazione.Fi_des.ToString("N0")
                            ' Terminal and power cells carry the system GUID so a double click on
                            ' them builds a TE| target for this system.
                            gridZoneSI(i, E_COL.term1).Tag = orderedList(ii).GUID
                            gridZoneSI(i, E_COL.pot1).Tag = orderedList(ii).GUID

                            ' secondo terminale di scarico / erogazione e potenza
                            ramificazione = GetRam_di_SI_H_corrente(orderedList(ii).GUID, LaZona, False, False)
                            ' Default when there is no active second ramification; pot2 then stays
                            ' empty.
                            gridZoneSI(i, E_COL.term2).Text = "-"
                            If ramificazione IsNot Nothing Then
                                If ramificazione.boolAttiva_2013 Then
                                    gridZoneSI(i, E_COL.term2).Text = ramificazione.Stampa_Emissione_TerminaleErogazione

                                    gridZoneSI(i, E_COL.pot2).Text = ramificazione.Fi_des.ToString("N0")
                                    gridZoneSI(i, E_COL.term2).Tag = orderedList(ii).GUID
                                    gridZoneSI(i, E_COL.pot2).Tag = orderedList(ii).GUID
                                End If
                            End If

                            ' centrale termica
                            gridZoneSI(i, E_COL.centrale).Text = "non connesso/manca centrale"
                            gridZoneSI(i, E_COL.centrale).HorizontalAlignment = GridHorizontalAlignment.Center
                            gridZoneSI(i, E_COL.centrale).TextColor = Color.Gray

                            If Not listaCentrali Is Nothing Then
                                For icc As Integer = 0 To listaCentrali.Count - 1
                                    If listaCentrali(icc).GUID_SI_H = orderedList(ii).GUID Then

                                        gridZoneSI(i, E_COL.centrale).Text = listaCentrali(icc).Nome
                                        gridZoneSI(i, E_COL.centrale).HorizontalAlignment = GridHorizontalAlignment.Left
                                        gridZoneSI(i, E_COL.centrale).TextColor = Color.Black

                                        ' The central's GUID in the Tag makes a double click here
                                        ' raise a CE| target for that plant.
                                        gridZoneSI(i, E_COL.centrale).Tag = listaCentrali(icc).GUID
                                        Exit For
                                    End If
                                Next
                            End If

                            ' EllipsisPath shortens long names in the middle; the tooltip keeps
                            ' the full text.
                            gridZoneSI(i, E_COL.centrale).Trimming = StringTrimming.EllipsisPath
                            gridZoneSI(i, E_COL.centrale).CellTipText = gridZoneSI(i, E_COL.centrale).Text


                        End If


                    Next

                    ' azzera indice priorita il terminale non è utilizzato
                    If num_ram = 1 Then
                        ' With exactly one system row, i-1 is the zone header row, so its
                        ' Priorità/Parallelo label is cleared. Example: header at row 5 and its
                        ' only system at row 6 leave i at 6, so row 5 is blanked.
                        gridZoneSI(i - 1, E_COL.priorita).Text = ""
                    End If

                    ' crea  riga separatore
                End With

                ' Separator row after the zone; its Tags copy the zone's so the view filter shows
                ' or hides it with the zone, and its empty system Tag marks it as not a system
                ' row.
                i += 1
                gridZoneSI.RowCount += 1

                gridZoneSI(i, E_COL.zona).Tag = prog.IstanzaProprieta.gb_Zone(idi).id
                gridZoneSI(i, E_COL.edificio).Tag = ed.GUID
                gridZoneSI(i, E_COL.ui).Tag = Ui.GUID
                gridZoneSI(i, E_COL.si).Tag = ""

                ' Covering all columns merges the separator into one cell.
                gridZoneSI.CoveredRanges.Add(GridRangeInfo.Cells(i, 1, i, gridZoneSI.ColCount))

                ' Moves i to the next zone's header row, one past RowCount.
                i += 1
                ' Countdown: the first step_progress zones only decrement, the next one calls
                ' PerformStep and restarts the count. Example with step_progress 10: zones 1 to 10
                ' count down to 0 and zone 11 steps the bar by 10. Zones skipped by the idZona
                ' test do not count.
                If progress_bar_step > 0 Then
                    progress_bar_step -= 1
                Else
                    Call ProgressBarX1.PerformStep()
                    progress_bar_step = step_progress
                End If


            Next idi
        End With

        ' Closes the shared connection after the last RecuperaZonaDaDB.
        Call clHelperDBSqlCE.ChiudiDB(cnn)

        Dim ii_loop As Integer

        ' Only row 0 is changed: the left border of the building header cell.
        For ii_loop = 0 To gridZoneSI.RowCount
            If ii_loop = 0 Then
                gridZoneSI(ii_loop, E_COL.edificio).Borders.Left = Strumenti.Griglia.bordoHeader
            End If
        Next

        With Me.gridZoneSI
            .EndUpdate()
            .Refresh()

            ' richiama metodo qunado viene cambiata la vista scelta
            Call cmbView_SelectedIndexChanged(Nothing, Nothing)

            .HScroll = False
            .VScroll = False

            ' Visibility follows the total zone count, even when idZona limits the rows to one
            ' zone.
            .Visible = prog.IstanzaProprieta.gb_numZone > 0

            ListaSI = Nothing

            lblTitoloGriglia.Visible = True
            Me.ProgressBarX1.Visible = False

            ' The title format receives an empty string when zones exist, otherwise the no-zone
            ' text.
            lblTitoloGriglia.Text = String.Format(My.Resources.Elenco_delle_zone_e_dei_sistem, IIf(prog.IstanzaProprieta.gb_numZone > 0, "", My.Resources._nessuna_zona_presente))

        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the grid for the W service in a 6-column layout: one row per zone naming its linked
    ''' W system, a connected marker and the central plant, or a message when the zone lacks the
    ''' service or a linked system, followed by a merged separator row. Unlike the H and C loaders
    ''' it relabels the header row itself and does not read zones through RecuperaZonaDaDB.
    ''' </summary>
    Public Sub New_Load_W()
        On Error Resume Next

        ' carico solo 10 righe alla volta e avanzo la barra di progres


        Me.Servizio = clDati.E_SINGOLO_SERVIZIO.W

        ' Shrinking to 6 columns drops term1 through centrale, and the priorita and tipo headers
        ' are reused for connection and central plant; SistemaColonne recognises this layout by
        ' ColCount = 6.
        gridZoneSI.ColCount = 6
        gridZoneSI(0, E_COL.edificio).Text = My.Resources.Edificio
        gridZoneSI(0, E_COL.ui).Text = My.Resources.Unità_immobiliare
        gridZoneSI(0, E_COL.zona).Text = My.Resources.ZONA0
        gridZoneSI(0, E_COL.si).Text = My.Resources.SISTEMA_IMPIANTISTICO
        gridZoneSI(0, E_COL.priorita).Text = "Connesso"
        gridZoneSI(0, E_COL.tipo).Text = "Centrale"

        ProgressBarX1.Value = 0
        ProgressBarX1.Maximum = prog.IstanzaProprieta.gb_numZone
        ProgressBarX1.Visible = True

        ProgressBarX1.Refresh()
        Application.DoEvents()

        Dim listaCentrali As List(Of cl_CentraleTermica)
        Dim ListaSI As cl_Collezione_SistemaImpiantistico_W = ClGlobal.edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")

        Dim cnn As SqlServerCe.SqlCeConnection = ApriConnessioneDB(False)
        Dim LaZona As clZonaRiscaldata_11300 = Nothing

        Dim i As Integer = 1


        Dim si As cl_SistemaImpiantistico_W = Nothing
        Dim Ui As UnitàImmobiliare
        Dim ed As Contabilizzazione.Edificio

        Dim step_progress As Integer = 1
        Dim progress_bar_step As Integer

        ' Same progress countdown as in New_Load_H: 10 for 11 to 99 zones, 25 otherwise.
        Select Case prog.IstanzaProprieta.gb_numZone > 10 And prog.IstanzaProprieta.gb_numZone < 100
            Case True
                step_progress = 10
            Case Else
                step_progress = 25
        End Select

        progress_bar_step = step_progress

        listaCentrali = ClGlobal.edificio.Get_CentraliTermiche_Attive_H(prog, "STATODIFATTO")

        With Me.gridZoneSI
            .BeginUpdate()

            .Properties.DisplayHorzLines = False
            .Properties.DisplayVertLines = False

            .DefaultRowHeight = 22


            .ListBoxSelectionMode = Windows.Forms.SelectionMode.None
            .Selections.Clear()

            .RowCount = 0
            .ColCount = 6
            ProgressBarX1.Step = step_progress

            For idi As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                'Controlla se deve essere considerata
                If Me.idZona <> 0 AndAlso prog.IstanzaProprieta.gb_Zone(idi).id <> Me.idZona Then Continue For
                With prog.IstanzaProprieta.gb_Zone(idi)
                    ' As in the H loader, the selection for zones of GUID_UI is added for the
                    ' header row about to be created.
                    If GUID_UI = prog.IstanzaProprieta.gb_Zone(idi).GUIDUI_ZR Then
                        gridZoneSI.Selections.Add(GridRangeInfo.Row(i))
                    End If

                    gridZoneSI.RowCount += 1
                    Ui = ClGlobal.edificio.UnitàImmobiliari.Find(.GUIDUI_ZR)
                    ed = ClGlobal.edificio.Edifici.Find(Ui.Edificio)
                    If ed Is Nothing Then ed = New Contabilizzazione.Edificio
                    gridZoneSI(i, E_COL.edificio).Text = ed.Nome
                    gridZoneSI(i, E_COL.ui).Text = Ui.Nome

                    gridZoneSI(i, E_COL.zona).Text = .Nome
                    gridZoneSI(i, E_COL.zona).Tag = .id
                    gridZoneSI(i, E_COL.edificio).Tag = ed.GUID

                    gridZoneSI(i, E_COL.ui).Tag = Ui.GUID

                    gridZoneSI(i, E_COL.si).Tag = ""

                    gridZoneSI.RowStyles(i).Borders.Bottom = Strumenti.Griglia.bordoGriglia


                    ' Zones flagged ACSassente get only the message, with no system or central
                    ' plant.
                    If .ACSassente Then
                        gridZoneSI(i, E_COL.si).Text = My.Resources.servizio_ACS_non_presente
                    Else

                        ' The zone is rebuilt from prog with its id and its 2013 ramifications;
                        ' Get_SIW returns the GUID of the W system the zone uses in the current
                        ' state, and an empty result means none is linked.
                        LaZona = New clZonaRiscaldata_11300(prog, folderTemp)
                        LaZona.Id = .id
                        LaZona.Recupera_Ramificazioni_2013()
                        Dim si_stato As String = LaZona.Get_SIW("STATODIFATTO")

                        If String.IsNullOrEmpty(si_stato) Then
                            gridZoneSI(i, E_COL.si).Text = "Nessun sistema collegato"

                        Else
                            ' prende sistema associato expilizitamente

                            si = ClGlobal.edificio.SistemiImpiantistici_W.Find(LaZona.Get_SIW("STATODIFATTO"))
                            ' The system is looked up by the same GUID, and its Codice and Nome
                            ' fill the cell.
                            gridZoneSI(i, E_COL.si).Text = si.Codice & " - " & si.Nome
                            ' A single character drawn in the Wingdings font serves as the
                            ' connected marker.
                            gridZoneSI(i, E_COL.priorita).Text = "ü"
                            gridZoneSI(i, E_COL.priorita).Font.Facename = "Wingdings"
                            gridZoneSI(i, E_COL.priorita).Font.Bold = True


                            gridZoneSI(i, E_COL.tipo).Text = "non connesso/manca centrale"
                            gridZoneSI(i, E_COL.tipo).HorizontalAlignment = GridHorizontalAlignment.Center
                            gridZoneSI(i, E_COL.tipo).TextColor = Color.Gray
                            ' W central plants are fetched for each linked zone, replacing the
                            ' list read before the loop; the first whose GUID_SI_W equals the
                            ' system GUID fills the tipo column.
                            listaCentrali = ClGlobal.edificio.Get_CentraliTermiche_Attive_W(prog, "STATODIFATTO")
                            If Not listaCentrali Is Nothing Then
                                For ic As Integer = 0 To listaCentrali.Count - 1
                                    If listaCentrali(ic).GUID_SI_W = si.GUID Then
                                        gridZoneSI(i, E_COL.tipo).Text = listaCentrali(ic).Nome
                                        gridZoneSI(i, E_COL.tipo).HorizontalAlignment = GridHorizontalAlignment.Left
                                        gridZoneSI(i, E_COL.tipo).TextColor = Color.Black
                                        ' The Tag holds the central's GUID, which the double-click
                                        ' handler sends as a CE| target when tipo is clicked in W
                                        ' mode.
                                        gridZoneSI(i, E_COL.tipo).Tag = listaCentrali(ic).GUID
                                        Exit For
                                    End If
                                Next
                            End If

                            gridZoneSI(i, E_COL.tipo).Trimming = StringTrimming.EllipsisPath
                            gridZoneSI(i, E_COL.tipo).CellTipText = gridZoneSI(i, E_COL.si).Text

                        End If

                    End If

                    ' crea  riga separatore
                End With
                ' Separator row carrying the zone's Tags, merged across the 6 columns.
                i += 1
                gridZoneSI.RowCount += 1

                gridZoneSI(i, E_COL.zona).Tag = prog.IstanzaProprieta.gb_Zone(idi).id
                gridZoneSI(i, E_COL.edificio).Tag = ed.GUID
                gridZoneSI(i, E_COL.ui).Tag = Ui.GUID
                gridZoneSI(i, E_COL.si).Tag = ""

                gridZoneSI.CoveredRanges.Add(GridRangeInfo.Cells(i, 1, i, gridZoneSI.ColCount))

                i += 1
                If progress_bar_step > 0 Then
                    progress_bar_step -= 1
                Else
                    Call ProgressBarX1.PerformStep()
                    progress_bar_step = step_progress
                End If


            Next idi
        End With



        ' chiude connessione db
        Call clHelperDBSqlCE.ChiudiDB(cnn)

        Dim ii_loop As Integer

        ' As in New_Load_H, only row 0's building header cell gets a left border.
        For ii_loop = 0 To gridZoneSI.RowCount
            If ii_loop = 0 Then
                gridZoneSI(ii_loop, E_COL.edificio).Borders.Left = Strumenti.Griglia.bordoHeader
            End If
        Next

        With Me.gridZoneSI
            .EndUpdate()
            .Refresh()

            ' richiama metodo qunado viene cambiata la vista scelta
            Call cmbView_SelectedIndexChanged(Nothing, Nothing)

            .HScroll = False
            .VScroll = False

            ' Visibility follows the total zone count, not the rows actually written.
            .Visible = prog.IstanzaProprieta.gb_numZone > 0

            ListaSI = Nothing

            Me.ProgressBarX1.Visible = False

            lblTitoloGriglia.Text = String.Format(My.Resources.Elenco_delle_zone_e_dei_sistem, IIf(prog.IstanzaProprieta.gb_numZone > 0, "", My.Resources._nessuna_zona_presente))

        End With
    End Sub
    ''' <summary>
    ''' Same flow as New_Load_H for the C service, using boolSI_C_ConPriorita and the C systems,
    ''' ramifications and central plants. The terminal name cells are not written here: term1 stays
    ''' empty and term2 keeps its '-' even when a second active ramification fills pot2.
    ''' </summary>
    Public Sub New_Load_C()
        On Error Resume Next

        Dim idx As Integer
        Dim num_ram As Integer

        Me.Servizio = clDati.E_SINGOLO_SERVIZIO.C

        ProgressBarX1.Value = 0
        ProgressBarX1.Maximum = prog.IstanzaProprieta.gb_numZone
        ProgressBarX1.Visible = True

        ProgressBarX1.Refresh()
        Application.DoEvents()

        Dim ListaSI As cl_Collezione_SistemaImpiantistico_C = ClGlobal.edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")

        Dim cnn As SqlServerCe.SqlCeConnection = ApriConnessioneDB(False)
        Dim LaZona As clZonaRiscaldata_11300 = Nothing

        Dim i As Integer = 1

        Dim ramificazione As cl_Ramificazione_C = Nothing
        Dim Ui As UnitàImmobiliare
        Dim ed As Contabilizzazione.Edificio

        Dim step_progress As Integer = 1
        Dim progress_bar_step As Integer

        Select Case prog.IstanzaProprieta.gb_numZone > 10 And prog.IstanzaProprieta.gb_numZone < 100
            Case True
                step_progress = 10
            Case Else
                step_progress = 25
        End Select

        progress_bar_step = step_progress

        Dim listaCentrali As List(Of cl_CentraleTermica) = ClGlobal.edificio.Get_CentraliTermiche_Attive_C(prog, "STATODIFATTO")

        With Me.gridZoneSI
            .BeginUpdate()
            .Properties.DisplayHorzLines = False
            .Properties.DisplayVertLines = False
            .DefaultRowHeight = 22
            .ListBoxSelectionMode = Windows.Forms.SelectionMode.None
            .Selections.Clear()
            .RowCount = 0
            ProgressBarX1.Step = step_progress
            For idi As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                'Controlla se deve essere considerata
                If Me.idZona <> 0 AndAlso prog.IstanzaProprieta.gb_Zone(idi).id <> Me.idZona Then Continue For
                With prog.IstanzaProprieta.gb_Zone(idi)
                    If GUID_UI = prog.IstanzaProprieta.gb_Zone(idi).GUIDUI_ZR Then
                        gridZoneSI.Selections.Add(GridRangeInfo.Row(i))
                    End If

                    gridZoneSI.RowCount += 1
                    Ui = ClGlobal.edificio.UnitàImmobiliari.Find(.GUIDUI_ZR)
                    ed = ClGlobal.edificio.Edifici.Find(Ui.Edificio)
                    If ed Is Nothing Then ed = New Contabilizzazione.Edificio
                    gridZoneSI(i, E_COL.edificio).Text = ed.Nome
                    gridZoneSI(i, E_COL.ui).Text = Ui.Nome

                    gridZoneSI(i, E_COL.zona).Text = .Nome
                    gridZoneSI(i, E_COL.zona).Tag = .id
                    gridZoneSI(i, E_COL.edificio).Tag = ed.GUID

                    gridZoneSI(i, E_COL.ui).Tag = Ui.GUID

                    gridZoneSI(i, E_COL.si).Tag = ""

                    gridZoneSI.RowStyles(i).Borders.Bottom = Strumenti.Griglia.bordoGriglia

                    RecuperaZonaDaDB(.id, LaZona, cnn)
                    ' Scrive intestazione zona
                    gridZoneSI(i, E_COL.priorita).Text = IIf(LaZona.boolSI_C_ConPriorita, My.Resources.Priorità0, My.Resources.Parallelo)
                    ' popola lista ramificazioni della zona ordinate per priorita se presenti
                    Dim orderedList As New SortedList(Of Integer, cl_SistemaImpiantistico_C)
                    For i_count As Integer = 0 To ListaSI.Count - 1
                        ramificazione = GetRam_di_SI_C_corrente(ListaSI.Item(i_count).GUID, LaZona, True, False)
                        ' As in the H loader, IIf reads NPriorita_SI_utilizzato in both modes, so
                        ' a system without a ramification in this zone, or one with a repeated
                        ' key, is skipped by On Error Resume Next.
                        orderedList.Add(IIf(LaZona.boolSI_C_ConPriorita, ramificazione.NPriorita_SI_utilizzato - 1, i_count), ListaSI.Item(i_count))
                    Next


                    'Popolo griglia con la ramificazioni ordinate per priorita se presente
                    idx = 1
                    num_ram = 0
                    For Each ii As Integer In orderedList.Keys
                        ' Same rule as for H: all listed systems when idZona is set, otherwise
                        ' only those the zone uses.
                        If idZona <> 0 Or LaZona.Get_Utilizza_Un_SI_C(orderedList(ii).GUID, "STATODIFATTO") Then
                            num_ram = num_ram + 1
                            i += 1
                            gridZoneSI.RowCount += 1

                            gridZoneSI(i, E_COL.zona).Tag = .id
                            gridZoneSI(i, E_COL.edificio).Tag = ed.GUID
                            gridZoneSI(i, E_COL.ui).Tag = Ui.GUID
                            gridZoneSI(i, E_COL.si).Tag = orderedList(ii).GUID
                            gridZoneSI(i, E_COL.si).Text = orderedList(ii).Codice & " - " & orderedList(ii).Nome
                            gridZoneSI(i, E_COL.tipo).BackgroundImageMode = GridBackgroundImageMode.BottomLeft
                            Select Case orderedList(ii).Tipologia
                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.aeraulico
                                    gridZoneSI(i, E_COL.tipo).BackgroundImage = My.Resources.Resources.aeraulico_caldo_16
                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.diretto
                                    gridZoneSI(i, E_COL.tipo).BackgroundImage = My.Resources.Resources.diretto_caldo_16
                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.idronico
                                    gridZoneSI(i, E_COL.tipo).BackgroundImage = My.Resources.Resources.idronico_caldo_16

                                    ' aggiungo indicazione se analitico o precalcolato
                                    If orderedList(ii).Distribuzione_E_Analitica Then
                                        gridZoneSI(i, E_COL.si).Text &= " (analitico)"
                                    Else
                                        gridZoneSI(i, E_COL.si).Text &= " (precalcolato)"
                                    End If
                            End Select

                            ' recupera ramificazione che si sta valorizzando e popola colonna priorita condiviso il numero di sitema impiantistico utilizzato
                            ramificazione = GetRam_di_SI_C_corrente(orderedList(ii).GUID, LaZona, True, False)

                            ' Rows are numbered 1, 2, 3 in key order with priority, and show - in
                            ' parallel mode.
                            gridZoneSI(i, E_COL.priorita).Text = IIf(LaZona.boolSI_C_ConPriorita, idx.ToString, "-")
                            idx += 1

                            ' primo terminale di scarico / erogazione e potenza
                            gridZoneSI(i, E_COL.pot1).Text = ramificazione.Fi_des.ToString("N0")
                            gridZoneSI(i, E_COL.term1).Tag = orderedList(ii).GUID
                            gridZoneSI(i, E_COL.pot1).Tag = orderedList(ii).GUID

                            ' secondo terminale di scarico / erogazione e potenza
                            ramificazione = GetRam_di_SI_C_corrente(orderedList(ii).GUID, LaZona, False, False)
                            gridZoneSI(i, E_COL.term2).Text = "-"
                            If ramificazione IsNot Nothing Then
                                If ramificazione.boolAttiva_2013 Then
                                    gridZoneSI(i, E_COL.pot2).Text = ramificazione.Fi_des.ToString("N0")
                                    gridZoneSI(i, E_COL.term2).Tag = orderedList(ii).GUID
                                    gridZoneSI(i, E_COL.pot2).Tag = orderedList(ii).GUID
                                End If
                            End If

                            ' centrale termica
                            gridZoneSI(i, E_COL.centrale).Text = "non connesso/manca centrale"
                            gridZoneSI(i, E_COL.centrale).HorizontalAlignment = GridHorizontalAlignment.Center
                            gridZoneSI(i, E_COL.centrale).TextColor = Color.Gray

                            If Not listaCentrali Is Nothing Then
                                For icc As Integer = 0 To listaCentrali.Count - 1
                                    ' The match uses the central's GUID_SI_C against the system
                                    ' GUID, and the first hit wins.
                                    If listaCentrali(icc).GUID_SI_C = orderedList(ii).GUID Then

                                        gridZoneSI(i, E_COL.centrale).Text = listaCentrali(icc).Nome
                                        gridZoneSI(i, E_COL.centrale).HorizontalAlignment = GridHorizontalAlignment.Left
                                        gridZoneSI(i, E_COL.centrale).TextColor = Color.Black

                                        gridZoneSI(i, E_COL.centrale).Tag = listaCentrali(icc).GUID
                                        Exit For
                                    End If
                                Next
                            End If

                            gridZoneSI(i, E_COL.centrale).Trimming = StringTrimming.EllipsisPath
                            gridZoneSI(i, E_COL.centrale).CellTipText = gridZoneSI(i, E_COL.centrale).Text


                        End If


                    Next

                    ' azzera indice priorita il terminale non è utilizzato
                    If num_ram = 1 Then
                        ' With a single system row, i-1 is the zone header, whose priority label
                        ' is cleared.
                        gridZoneSI(i - 1, E_COL.priorita).Text = ""
                    End If

                    ' crea  riga separatore
                End With

                i += 1
                gridZoneSI.RowCount += 1

                gridZoneSI(i, E_COL.zona).Tag = prog.IstanzaProprieta.gb_Zone(idi).id
                gridZoneSI(i, E_COL.edificio).Tag = ed.GUID
                gridZoneSI(i, E_COL.ui).Tag = Ui.GUID
                gridZoneSI(i, E_COL.si).Tag = ""

                gridZoneSI.CoveredRanges.Add(GridRangeInfo.Cells(i, 1, i, gridZoneSI.ColCount))

                i += 1
                If progress_bar_step > 0 Then
                    progress_bar_step -= 1
                Else
                    Call ProgressBarX1.PerformStep()
                    progress_bar_step = step_progress
                End If


            Next idi
        End With

        ' Closes the shared connection once every zone has been read.
        Call clHelperDBSqlCE.ChiudiDB(cnn)

        Dim ii_loop As Integer

        For ii_loop = 0 To gridZoneSI.RowCount
            If ii_loop = 0 Then
                gridZoneSI(ii_loop, E_COL.edificio).Borders.Left = Strumenti.Griglia.bordoHeader
            End If
        Next

        With Me.gridZoneSI
            .EndUpdate()
            .Refresh()

            ' richiama metodo qunado viene cambiata la vista scelta
            Call cmbView_SelectedIndexChanged(Nothing, Nothing)

            .HScroll = False
            .VScroll = False

            ' Visibility follows the total zone count, as in the other loaders.
            .Visible = prog.IstanzaProprieta.gb_numZone > 0

            ListaSI = Nothing

            lblTitoloGriglia.Visible = True
            Me.ProgressBarX1.Visible = False

            lblTitoloGriglia.Text = String.Format(My.Resources.Elenco_delle_zone_e_dei_sistem, IIf(prog.IstanzaProprieta.gb_numZone > 0, "", My.Resources._nessuna_zona_presente))

        End With
    End Sub

    ''' <summary>
    ''' Gives the narrow columns fixed widths, then splits what the visible ones leave, minus the
    ''' vertical scroll bar, into three shares for building, unit and zone. ColCount 6 selects the W
    ''' layout, any other count the 11-column one.
    ''' </summary>
    Private Sub SistemaColonne()
        On Error Resume Next

        Dim tot_width As Single = gridZoneSI.Width
        ' Below 600 pixels, for example before the control is laid out, the split is computed as
        ' if the grid were 1000 wide.
        If tot_width < 600 Then tot_width = 1000


        If gridZoneSI.ColCount = 6 Then

            gridZoneSI.ColWidths(E_COL.edificio) = 70
            gridZoneSI.ColWidths(E_COL.ui) = 70
            gridZoneSI.ColWidths(E_COL.zona) = 50
            gridZoneSI.ColWidths(E_COL.si) = 350
            gridZoneSI.ColWidths(E_COL.priorita) = 65
            gridZoneSI.ColWidths(E_COL.tipo) = 200


            ' Hidden columns take no space, so only visible ones are subtracted; building, unit
            ' and zone are not subtracted because their widths are recomputed at the end.
            If Not gridZoneSI.GetColHidden(E_COL.priorita) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.priorita)
            End If

            If Not gridZoneSI.GetColHidden(E_COL.tipo) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.tipo)
            End If

            If Not gridZoneSI.GetColHidden(E_COL.si) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.si)
            End If
        Else

            gridZoneSI.ColWidths(E_COL.edificio) = 70
            gridZoneSI.ColWidths(E_COL.ui) = 70
            gridZoneSI.ColWidths(E_COL.zona) = 50
            gridZoneSI.ColWidths(E_COL.si) = 300
            gridZoneSI.ColWidths(E_COL.priorita) = 65
            gridZoneSI.ColWidths(E_COL.tipo) = 65
            gridZoneSI.ColWidths(E_COL.term1) = 125
            gridZoneSI.ColWidths(E_COL.pot1) = 60
            gridZoneSI.ColWidths(E_COL.term2) = 125
            gridZoneSI.ColWidths(E_COL.pot2) = 60
            gridZoneSI.ColWidths(E_COL.centrale) = 125

            If Not gridZoneSI.GetColHidden(E_COL.priorita) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.priorita)
            End If

            If Not gridZoneSI.GetColHidden(E_COL.tipo) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.tipo)
            End If

            If Not gridZoneSI.GetColHidden(E_COL.si) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.si)
            End If

            If Not gridZoneSI.GetColHidden(E_COL.term1) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.term1)
            End If

            If Not gridZoneSI.GetColHidden(E_COL.term2) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.term2)
            End If

            If Not gridZoneSI.GetColHidden(E_COL.pot1) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.pot1)
            End If

            If Not gridZoneSI.GetColHidden(E_COL.pot2) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.pot2)
            End If

            If Not gridZoneSI.GetColHidden(E_COL.centrale) Then
                tot_width -= gridZoneSI.ColWidths(E_COL.centrale)
            End If

        End If

        For ii_loop As Integer = 1 To gridZoneSI.ColCount
            ' The Static cell type shows text without editing.
            gridZoneSI.ColStyles(ii_loop).CellType = "Static"
        Next

        ' Example: 6 columns, 1000 wide, nothing hidden and a 17-pixel scroll bar give
        ' 1000-65-200-350 = 385, minus 18 = 367, divided by 3 = about 122.3.
        tot_width -= SystemInformation.VerticalScrollBarWidth + 1
        tot_width /= 3


        ' Building takes 20 less than the share and unit and zone 10 more each, so the three still
        ' add up to the remaining width; with the example above that is about 102, 132 and 132.
        gridZoneSI.ColWidths(E_COL.edificio) = tot_width - 20
        gridZoneSI.ColWidths(E_COL.zona) = tot_width + 10
        gridZoneSI.ColWidths(E_COL.ui) = tot_width + 10


    End Sub

    ''' <summary>
    ''' Creates a new zone object for prog and folderTemp and fills it by id over the caller's open
    ''' connection; the ByRef parameter hands the new object back. If the read fails, the caller
    ''' still receives the new, unfilled object.
    ''' </summary>
    Private Sub RecuperaZonaDaDB(IdZona As Integer, ByRef LaZonaR As clZonaRiscaldata_11300, cnn As SqlServerCe.SqlCeConnection)
        On Error Resume Next

        LaZonaR = New clZonaRiscaldata_11300(prog, folderTemp)
        LaZonaR.readFromDB(cnn, IdZona, True, False)

    End Sub

    ''' <summary>
    ''' Finds the zone's ramifications tied to system guidSIF: prima=True returns the first,
    ''' prima=False the next one at a different index, or Nothing when there is only one. Example:
    ''' GUID_SI values A, B, A with guidSIF A give index 0 for prima and index 2 otherwise.
    ''' </summary>
    Private Function GetRam_di_SI_H_corrente(ByVal guidSIF As String, ByVal Zona As clZonaRiscaldata_11300, ByVal prima As Boolean, ByVal creaSeNonEsiste As Boolean) As cl_Ramificazione_H
        On Error Resume Next

        Dim i As Integer
        Dim j As Integer
        Dim s As cl_Ramificazione_H = Nothing

        Dim res As cl_Ramificazione_H = Nothing
        ' ii starts at 1 and is overwritten by the first match's index; with no match it stays 1,
        ' and the second loop then finds nothing either.
        Dim ii As Integer = 1


        For i = 0 To Zona.Ramificazioni_H.Count - 1
            If Zona.Ramificazioni_H(i).GUID_SI = guidSIF Then
                'trovato ramificazione con sistema guidSIF
                ii = i
                res = Zona.Ramificazioni_H(i)
                Exit For
            End If
        Next

        s = Nothing
        For j = 0 To Zona.Ramificazioni_H.Count - 1
            ' And evaluates both sides; the ii <> j test skips the first match.
            If Zona.Ramificazioni_H(j).GUID_SI = guidSIF And ii <> j Then
                'trovato ramificazione con sistema guidSIF
                s = Zona.Ramificazioni_H(j)
                Exit For
            End If
        Next

        If prima Then
            Return res
        Else
            ' With creaSeNonEsiste, a new ramification for the system's GUID, named by
            ' CreaNome_Default(1, H), is appended to the zone and returned whether or not a second
            ' one was found; the calls in this class pass False.
            If creaSeNonEsiste Then
                s = New cl_Ramificazione_H(ClGlobal.edificio.SistemiImpiantistici_H.Find(guidSIF).GUID)
                s.Nome = cl_Ramificazione.CreaNome_Default(1, clDati.E_SINGOLO_SERVIZIO.H)
                Zona.Ramificazioni_H.Add(s)
            End If
            Return s
        End If

    End Function
    ''' <summary>
    ''' Same lookup as GetRam_di_SI_H_corrente over Ramificazioni_C, creating a cl_Ramificazione_C
    ''' named for the C service when asked.
    ''' </summary>
    Private Function GetRam_di_SI_C_corrente(ByVal guidSIF As String, ByVal Zona As clZonaRiscaldata_11300, ByVal prima As Boolean, ByVal creaSeNonEsiste As Boolean) As cl_Ramificazione_C
        On Error Resume Next

        Dim i As Integer
        Dim j As Integer
        Dim s As cl_Ramificazione_C = Nothing

        Dim res As cl_Ramificazione_C = Nothing
        Dim ii As Integer = 1


        For i = 0 To Zona.Ramificazioni_C.Count - 1
            If Zona.Ramificazioni_C(i).GUID_SI = guidSIF Then
                'trovato ramificazione con sistema guidSIF
                ii = i
                res = Zona.Ramificazioni_C(i)
                Exit For
            End If
        Next

        s = Nothing
        For j = 0 To Zona.Ramificazioni_C.Count - 1
            If Zona.Ramificazioni_C(j).GUID_SI = guidSIF And ii <> j Then
                'trovato ramificazione con sistema guidSIF
                s = Zona.Ramificazioni_C(j)
                Exit For
            End If
        Next

        If prima Then
            Return res
        Else
            If creaSeNonEsiste Then
                s = New cl_Ramificazione_C(ClGlobal.edificio.SistemiImpiantistici_C.Find(guidSIF).GUID)
                s.Nome = cl_Ramificazione.CreaNome_Default(1, clDati.E_SINGOLO_SERVIZIO.C)
                Zona.Ramificazioni_C.Add(s)
            End If
            Return s
        End If

    End Function


    ''' <summary>
    ''' Fills lstColonne with the header text of columns 1 to ColCount, checked when the column is
    ''' visible; list item k stands for column k+1.
    ''' </summary>
    Private Sub MostraColonne()
        On Error Resume Next

        lstColonne.BeginUpdate()
        lstColonne.Items.Clear()
        For i As Integer = 1 To gridZoneSI.ColCount
            lstColonne.Items.Add(Me.gridZoneSI(0, i).Text)
            lstColonne.SetItemChecked(lstColonne.Items.Count - 1, Not gridZoneSI.GetColHidden(i))
        Next
        lstColonne.EndUpdate()
    End Sub

    ''' <summary>
    ''' Applies the checked state of lstColonne to column visibility: SetColHidden(i, i, ...) hides
    ''' column i when list item i is unchecked, all within one update block.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next


        With gridZoneSI
            .BeginUpdate()
            For i As Integer = 1 To gridZoneSI.ColCount
                .SetColHidden(i, i, Not lstColonne.GetItemChecked(i))
            Next i
            .EndUpdate()
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Set by the last loader called; decides the column-to-target mapping in
    ''' gridZoneSI_CellDoubleClick.
    ''' </summary>
    Public Servizio As clDati.E_SINGOLO_SERVIZIO

    ''' <summary>
    ''' Selection keys for the view filter, where an empty value means no filtering for that view;
    ''' GUID_UI also preselects zone header rows during loading.
    ''' </summary>
    Public GUID_SI As String = ""
    Public GUID_UI As String = ""
    Public GUID_Edificio As String = ""

    ''' <summary>
    ''' Raised on double click with the target string passed as sender and e set to Nothing.
    ''' </summary>
    Public Event GoToElement(sender As Object, e As System.EventArgs)


    ''' <summary>
    ''' Builds a target string from the clicked cell's Tag followed by the row's building GUID, unit
    ''' GUID and zone GUID, each ended by '|', then prefixes a kind and raises GoToElement. Example:
    ''' a double click on pot1 of a system row gives TE| then the system, building, unit and zone
    ''' GUIDs, each followed by '|'.
    ''' </summary>
    Private Sub gridZoneSI_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridZoneSI.CellDoubleClick
        On Error Resume Next
        Dim str As String
        Dim separatore As String = "|"

        str = CStr(gridZoneSI(e.RowIndex, e.ColIndex).Tag)
        separatore &= gridZoneSI(e.RowIndex, E_COL.edificio).Tag & "|"
        separatore &= gridZoneSI(e.RowIndex, E_COL.ui).Tag & "|"
        ' The zone column Tag holds the numeric id, which GetGUIDZona turns into the zone GUID.
        separatore = separatore & prog.IstanzaProprieta.GetGUIDZona(gridZoneSI(e.RowIndex, E_COL.zona).Tag) & "|"

        '  str = stringa che contiene SI | edificio | ui | zona |  impianto. Indentificano l'impianto
        str = str + separatore

        ' gestisce doppio click colonna 
        Select Case Me.Servizio
            ' H and C share the 11-column layout; both terminal pairs raise TE| with the system
            ' GUID stored in their Tag, and clicks on other columns raise nothing.
            Case clDati.E_SINGOLO_SERVIZIO.H, clDati.E_SINGOLO_SERVIZIO.C

                Select Case e.ColIndex

                    Case E_COL.si
                        RaiseEvent GoToElement("SI|" & str, Nothing)

                    Case E_COL.term1, E_COL.pot1
                        RaiseEvent GoToElement("TE|" & str, Nothing)

                    Case E_COL.term2, E_COL.pot2
                        RaiseEvent GoToElement("TE|" & str, Nothing)

                    Case E_COL.centrale
                        RaiseEvent GoToElement("CE|" & str, Nothing)

                End Select
            ' In W mode only si and tipo raise an event.
            Case clDati.E_SINGOLO_SERVIZIO.W

                Select Case e.ColIndex

                    Case E_COL.si
                        RaiseEvent GoToElement("SI|" & str, Nothing)

                    ' per l'acqua calda sanitaria la centrale è nella sesta colonna
                    Case E_COL.tipo, E_COL.centrale
                        RaiseEvent GoToElement("CE|" & str, Nothing)

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Applies the column choices and closes the chooser.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call Registra()

        lstColonne.Visible = False
        Button1.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the column chooser filled from the current column state.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        lstColonne.Visible = True
        Button1.Visible = True
        Call MostraColonne()
    End Sub

    ''' <summary>
    ''' Hides or shows rows by comparing a Tag column with the selected key: view 1 compares column
    ''' 1 (building) with GUID_Edificio, view 2 column 2 (unit) with GUID_UI, and an empty key shows
    ''' everything. Rows with an empty Tag stay visible. Column widths are then recomputed through
    ''' SistemaColonne.
    ''' </summary>
    Private Sub cmbView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbView.SelectedIndexChanged
        On Error Resume Next

        gridZoneSI.BeginUpdate()

        ' nasconde elementi in base a selezione combo view
        Dim edificio As String

        Select Case Me.cmbView.SelectedIndex

            Case 0  ' tutto
                ' Rows 1 to RowCount are all made visible; row 0 is the header.
                gridZoneSI.SetRowHidden(1, gridZoneSI.RowCount, False)

            Case 1  ' solo edificio selezionato

                If Me.GUID_Edificio = "" Then
                    gridZoneSI.SetRowHidden(1, gridZoneSI.RowCount, False)
                Else
                    For i_edificio As Integer = 1 To gridZoneSI.RowCount
                        edificio = ""
                        edificio = gridZoneSI(i_edificio, 1).Tag
                        If edificio <> "" AndAlso edificio <> GUID_Edificio Then
                            ' Each call sets rows from i_edificio to the last, and the next
                            ' iteration overrides from its own row on, so each row ends with the
                            ' state decided at its own iteration. Example: building Tags X, Y, X
                            ' with key X leave rows 1 and 3 shown and row 2 hidden.
                            gridZoneSI.SetRowHidden(i_edificio, gridZoneSI.RowCount, True)

                        Else
                            gridZoneSI.SetRowHidden(i_edificio, gridZoneSI.RowCount, False)
                        End If
                    Next
                End If


            Case 2  'solo ui selezionata
                If Me.GUID_UI = "" Then
                    gridZoneSI.SetRowHidden(1, gridZoneSI.RowCount, False)
                Else
                    For i_edificio As Integer = 1 To gridZoneSI.RowCount
                        edificio = ""
                        edificio = gridZoneSI(i_edificio, 2).Tag
                        If edificio <> "" AndAlso edificio <> GUID_UI Then
                            gridZoneSI.SetRowHidden(i_edificio, gridZoneSI.RowCount, True)

                        Else
                            gridZoneSI.SetRowHidden(i_edificio, gridZoneSI.RowCount, False)
                        End If
                    Next
                End If

            ' Same per-row pattern on the zone id in column 3; view 4 applies it to the system
            ' GUID in column 4, where header and separator rows have an empty Tag and stay
            ' visible.
            Case 3  'solo zona selezionata
                If Me.idZona = 0 Then
                    gridZoneSI.SetRowHidden(1, gridZoneSI.RowCount, False)
                Else
                    For i_edificio As Integer = 1 To gridZoneSI.RowCount
                        edificio = ""
                        edificio = gridZoneSI(i_edificio, 3).Tag
                        If edificio <> "" AndAlso edificio <> Me.idZona Then
                            gridZoneSI.SetRowHidden(i_edificio, gridZoneSI.RowCount, True)

                        Else
                            gridZoneSI.SetRowHidden(i_edificio, gridZoneSI.RowCount, False)
                        End If
                    Next
                End If

            Case 4  'solo SI selezionato
                If Me.GUID_SI = "" Then
                    gridZoneSI.SetRowHidden(1, gridZoneSI.RowCount, False)
                Else
                    For i_edificio As Integer = 1 To gridZoneSI.RowCount
                        edificio = ""
                        edificio = gridZoneSI(i_edificio, 4).Tag
                        If edificio <> "" AndAlso edificio <> GUID_SI Then
                            gridZoneSI.SetRowHidden(i_edificio, gridZoneSI.RowCount, True)

                        Else
                            gridZoneSI.SetRowHidden(i_edificio, gridZoneSI.RowCount, False)
                        End If
                    Next
                End If

        End Select

        ' Widths are recomputed after every view change, and therefore after every load.
        Call SistemaColonne()

        gridZoneSI.EndUpdate()
        gridZoneSI.Refresh()

    End Sub

    ''' <summary>
    ''' initForm needs the controls created by InitializeComponent, so it runs after it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call initForm()
    End Sub

    Private Sub FlowLayoutPanel1_Paint(sender As Object, e As PaintEventArgs) Handles FlowLayoutPanel1.Paint

    End Sub
End Class
