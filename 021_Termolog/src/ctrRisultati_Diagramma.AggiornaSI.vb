' Fills the result views of a UserControl: a tree of the zones served by the plant system picked
' in cmbUI, the combo itself, and grids of monthly envelope results for one zone, for heating and
' for domestic hot water. Aggiorna_SI reads the system GUID from cmbUI, so AggiornaComboVisualizza
' must fill that combo first. The active tab then chooses the H, W or C system list. The two grid
' methods load saved envelope results from XML and pick one zone by index. They write labels in
' columns 1-2 and the twelve months in columns 3-14. Every method runs under On Error Resume Next,
' so a failing statement is skipped and the next one runs.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.clRisultati
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools

Imports System.Data.SqlServerCe

Partial Public Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl

    '--- Costanti Formattazione ---'

    '--- Variabili Globali ---'

    Private Sub Aggiorna_SI()
        ' Any runtime error resumes at the following statement, so the method still reaches the
        ' closing steps that show the tree again and hide the progress panel.
        On Error Resume Next

        'Init Progress Bar
        ProgressBar1.Maximum = Progetto.IstanzaProprieta.gb_numZone
        ' The bar counts one step per zone. Each loop below adds 1 per zone before any skip check,
        ' so with 8 zones it ends at 8 whichever tab is active.
        ProgressBar1.Value = 0

        ' The tree is hidden and the progress panel shown while nodes are rebuilt. DoEvents lets
        ' the panel paint before the long loop starts.
        TreeGX1.Visible = False
        PanelProgressBar.Visible = True
        Application.DoEvents()

        ' BeginUpdate suspends redrawing until EndUpdate at the end. Clear drops the nodes built
        ' by any earlier call.
        TreeGX1.BeginUpdate()
        TreeGX1.Nodes.Clear()

        'Record Sistema
        Dim nodoUI As DevComponents.Tree.Node

        'Record Abitazione
        Dim nodoZO As DevComponents.Tree.Node
        Dim ui_elem As Archivi.clProprietaProgetto.TIPO_ZONE
        Dim zona As clZonaRiscaldata_11300

        ' GUID of the system chosen in cmbUI. It is matched against the list of the active tab, so
        ' the combo must hold system items when this runs.
        Dim pGUID_SI As String = CType(Me.cmbUI.SelectedItem, Archivi.cl_SistemaImpiantistico).GUID

        'Scorro l'array delle unità immobiliari o gruppi termici (H)
        Select Case TabControlAdv1.SelectedIndex
            ' Tab 0 uses the H system list. Tabs 1 and 2 below repeat the same steps with the W
            ' and C lists.
            Case 0

                ' Only the first system whose GUID matches gets a root node, because Exit For ends
                ' the search right after its zones are added.
                For j = 0 To Me.Edificio.SistemiImpiantistici_H.Count - 1
                    If Me.Edificio.SistemiImpiantistici_H(j).GUID = pGUID_SI Then

                        ' Root node for the system: not selectable, expanded, with no drag and
                        ' drop. Its text passes through TagliaStringa.
                        nodoUI = New DevComponents.Tree.Node
                        nodoUI.Text = TagliaStringa(Me.Edificio.SistemiImpiantistici_H(j).Nome)
                        nodoUI.Selectable = False
                        nodoUI.Expanded = True
                        nodoUI.Style = stileUI
                        nodoUI.DragDropEnabled = False
                        TreeGX1.Nodes.Add(nodoUI)

                        'Scorro le zone dell'unità immobiliare selezionata
                        For i = 1 To Me.Progetto.IstanzaProprieta.gb_numZone
                            ' Zones are read 1-based from gb_Zone, up to gb_numZone inclusive.
                            ui_elem = Me.Progetto.IstanzaProprieta.gb_Zone(i)

                            'Progress Bar
                            ProgressBar1.Value += 1
                            ProgressBar1.Refresh()
                            ' DoEvents keeps the progress bar painting while each zone is loaded.
                            Application.DoEvents()

                            'Entro in ogni zona ...
                            zona = New clZonaRiscaldata_11300(Me.Progetto, Me.FolderTemp)
                            ' A new zone object is built for every zone and given the zone id. Its
                            ' branches are loaded before it is asked which system it uses.
                            zona.Id = ui_elem.id

                            zona.Recupera_Ramificazioni_2013()

                            ' The zone becomes a child of the system node only if it uses this H
                            ' system in the STATODIFATTO state.
                            If zona.Get_Utilizza_Un_SI_H(Me.Edificio.SistemiImpiantistici_H(j).GUID, "STATODIFATTO") Then

                                nodoZO = New DevComponents.Tree.Node
                                nodoZO.Text = TagliaStringa(ui_elem.Nome)
                                nodoZO.Selectable = False
                                nodoZO.Expanded = True
                                nodoZO.Style = stileZO
                                nodoZO.DragDropEnabled = False
                                ' Name packs the zone index, zone GUID and unit GUID between
                                ' pipes. For example, zone 3 gives "Z|3|<zone GUID>|<unit GUID>|".
                                ' Only this tab sets a name on zone nodes.
                                nodoZO.Name = "Z|" & i.ToString & "|" & ui_elem.GUIDZona & "|" & ui_elem.GUIDUI_ZR & "|"
                                nodoUI.Nodes.Add(nodoZO)

                            End If


                            'Loop Zona
                            ui_elem = Nothing
                        Next

                        Exit For

                    End If

                Next

            ' Same build as tab 0, using the W systems and Get_Utilizza_Un_SI_W. Zone nodes here
            ' get no Name.
            Case 1
                For j = 0 To Me.Edificio.SistemiImpiantistici_W.Count - 1
                    If Me.Edificio.SistemiImpiantistici_W(j).GUID = pGUID_SI Then

                        nodoUI = New DevComponents.Tree.Node
                        nodoUI.Text = TagliaStringa(Me.Edificio.SistemiImpiantistici_W(j).Nome)
                        nodoUI.Selectable = False
                        nodoUI.Expanded = True
                        nodoUI.Style = stileUI
                        nodoUI.DragDropEnabled = False
                        TreeGX1.Nodes.Add(nodoUI)

                        'Scorro le zone dell'unità immobiliare selezionata
                        For i = 1 To Me.Progetto.IstanzaProprieta.gb_numZone
                            ui_elem = Me.Progetto.IstanzaProprieta.gb_Zone(i)

                            'Progress Bar
                            ProgressBar1.Value += 1
                            ProgressBar1.Refresh()
                            Application.DoEvents()

                            ' Zones flagged ACSassente are skipped after the progress step, so the
                            ' bar still advances for them.
                            If ui_elem.ACSassente = True Then Continue For

                            'Entro in ogni zona ...
                            zona = New clZonaRiscaldata_11300(Me.Progetto, Me.FolderTemp)
                            zona.Id = ui_elem.id

                            zona.Recupera_Ramificazioni_2013()

                            If zona.Get_Utilizza_Un_SI_W(Me.Edificio.SistemiImpiantistici_W(j).GUID, "STATODIFATTO") Then

                                nodoZO = New DevComponents.Tree.Node
                                nodoZO.Text = TagliaStringa(ui_elem.Nome)
                                nodoZO.Selectable = False
                                nodoZO.Expanded = True
                                nodoZO.Style = stileZO
                                nodoZO.DragDropEnabled = False
                                nodoUI.Nodes.Add(nodoZO)

                            End If


                            'Loop Zona
                            ui_elem = Nothing
                        Next

                        Exit For

                    End If

                Next

            ' Same build for the C systems. Zones flagged RAFFassente are skipped in the same way,
            ' after the progress step.
            Case 2
                For j = 0 To Me.Edificio.SistemiImpiantistici_C.Count - 1
                    If Me.Edificio.SistemiImpiantistici_C(j).GUID = pGUID_SI Then

                        nodoUI = New DevComponents.Tree.Node
                        nodoUI.Text = TagliaStringa(Me.Edificio.SistemiImpiantistici_C(j).Nome)
                        nodoUI.Selectable = False
                        nodoUI.Expanded = True
                        nodoUI.Style = stileUI
                        nodoUI.DragDropEnabled = False
                        TreeGX1.Nodes.Add(nodoUI)

                        'Scorro le zone dell'unità immobiliare selezionata
                        For i = 1 To Me.Progetto.IstanzaProprieta.gb_numZone
                            ui_elem = Me.Progetto.IstanzaProprieta.gb_Zone(i)

                            'Progress Bar
                            ProgressBar1.Value += 1
                            ProgressBar1.Refresh()
                            Application.DoEvents()

                            'Entro in ogni zona ...
                            If ui_elem.RAFFassente = True Then Continue For

                            zona = New clZonaRiscaldata_11300(Me.Progetto, Me.FolderTemp)
                            zona.Id = ui_elem.id

                            zona.Recupera_Ramificazioni_2013()

                            If zona.Get_Utilizza_Un_SI_C(Me.Edificio.SistemiImpiantistici_C(j).GUID, "STATODIFATTO") Then

                                nodoZO = New DevComponents.Tree.Node
                                nodoZO.Text = TagliaStringa(ui_elem.Nome)
                                nodoZO.Selectable = False
                                nodoZO.Expanded = True
                                nodoZO.Style = stileZO
                                nodoZO.DragDropEnabled = False
                                nodoUI.Nodes.Add(nodoZO)

                            End If


                            'Loop Zona
                            ui_elem = Nothing
                        Next

                        Exit For

                    End If

                Next

        End Select

        ' Redraw resumes, the zoom goes back to 1.0, and the tree takes the place of the progress
        ' panel.
        TreeGX1.EndUpdate()
        TreeGX1.Zoom = 1.0
        TreeGX1.Visible = True
        PanelProgressBar.Visible = False
        TreeGX1.Refresh()

    End Sub

    ''' <summary>
    ''' Refills cmbUI with the items chosen by cmbVisualizza and adapts the label and the tab
    ''' control to match.
    ''' </summary>
    Private Sub AggiornaComboVisualizza()

        On Error Resume Next
        Me.cmbUI.BeginUpdate()
        ' Items are cleared first, so repeated calls do not pile up entries.
        Me.cmbUI.Items.Clear()

        Select Case Me.cmbVisualizza.SelectedIndex
            ' Index 0 lists the thermal plant groups, shown through their Text property. The tab
            ' control is hidden for this choice.
            Case 0  'Sistema impiantistico
                For i = 0 To Me.Edificio.CentraliTermiche.Count - 1
                    Me.cmbUI.Items.Add(Me.Edificio.CentraliTermiche(i))
                Next
                Me.cmbUI.DisplayMember = "Text"
                Me.TabControlAdv1.Visible = False
                Me.Label1.Text = My.Resources.Gruppo_termico
            ' Index 1 lists the property units by Nome and shows the tab control.
            Case 1  'Unita immobiliare
                For i = 0 To Me.Edificio.UnitàImmobiliari.Count - 1
                    Me.cmbUI.Items.Add(Me.Edificio.UnitàImmobiliari(i))
                Next
                Me.cmbUI.DisplayMember = "Nome"
                Me.TabControlAdv1.Visible = True
                Me.Label1.Text = My.Resources.Unità_immobiliare

        End Select

        ' The combo is placed 3 pixels right of the label, after the label text has been set.
        Me.cmbUI.Left = Me.Label1.Left + Me.Label1.Width + 3
        Me.cmbUI.EndUpdate()
        ' Selects the first item. On an empty list this raises an error that On Error Resume Next
        ' skips, leaving nothing selected.
        Me.cmbUI.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Applies the shared grid setup and hides row and column headers. It also allows a single
    ''' selection, moves right on Enter and sizes the grid to 14 columns by 10 rows. Callers may
    ''' change RowCount afterwards.
    ''' </summary>
    Private Sub initGrid_EmissioneRegolazione(ByVal griglia As GridControl)
        On Error Resume Next

        Strumenti.Griglia.initGriglia(griglia, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(griglia)
        Strumenti.Griglia.GrigliaDefaultAlignRight(griglia)
        griglia.Font = Me.Font
        griglia.Properties.ColHeaders = False
        griglia.Properties.RowHeaders = False
        griglia.ListBoxSelectionMode = SelectionMode.One
        griglia.BackColor = Color.White
        griglia.Properties.BackgroundColor = Color.White
        griglia.EnterKeyBehavior = GridDirectionType.Right

        ' 14 columns: symbol, unit and the twelve months.
        griglia.ColCount = 14
        griglia.RowCount = 10

        'Definizione Colonne
        initGrid_Colonne()

    End Sub

    ''' <summary>
    ''' Shows the monthly heating envelope balance of the zone found at index numZona in the saved
    ''' results.
    ''' </summary>
    Private Sub Risultati_Involucro_H(ByVal griglia As GridControl, numZona As Integer)
        On Error Resume Next

        'Carica la XML H e W della zona specificata in numZona

        Dim pQUANTO_CALCOLO As Archivi.ClGlobal.E_QUANTO_CALCOLO
        Dim pCOME_CALCOLO As Archivi.ClGlobal.E_COSA_CALCOLO
        Dim pCON_QUALE_TELAIO As Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO
        ' Fills the three calculation settings with their defaults through ByRef arguments. They
        ' choose which saved envelope results are read.
        Archivi.ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(pQUANTO_CALCOLO, pCOME_CALCOLO, pCON_QUALE_TELAIO)

        Dim inv = New clSalvataggio_Involucro_2013(pQUANTO_CALCOLO, pCOME_CALCOLO, pCON_QUALE_TELAIO, Me.Edificio, Me.Progetto, Me.FolderTemp, "", Me.Confronta, Me.Diagnosi, Me.GUID_Scenario, False)
        ' Reads the stored results. The zone is then taken from outINV_ZoneRiscaldate by numZona,
        ' so numZona must be a valid index there.
        inv.CaricaDaXML()

        Dim ziIDX As Archivi.Edificio.clZonaRiscaldata_11300 = inv.outINV_ZoneRiscaldate(numZona)

        'Allineamento avanzamento orizzontale griglia
        Dim rG As Integer = 1

        'Inizializza griglia
        Call initGrid_EmissioneRegolazione(griglia)
        ' 17 rows: title, spacer, zone name, spacer, the month header at row 5, and twelve data
        ' rows 6 to 17 (rG = 6 plus offsets 0 to 11).
        griglia.RowCount = 17

        'Titolo Sezione Involucro

        griglia(rG, 1).Text = My.Resources.INVOLUCRO
        griglia(rG, 1).Font.Bold = True
        griglia(rG, 1).TextColor = Color.Black
        griglia(rG, 1).BackColor = Color.WhiteSmoke
        griglia(rG, 1).HorizontalAlignment = GridHorizontalAlignment.Center
        ' The covered range merges columns 1 to 14, so the title spans the full width.
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(rG, 1, rG, 14))

        rG += 1
        griglia(rG, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(rG, 1, rG, 14))
        ' Spacer row, merged across all columns and only 10 pixels high.
        griglia.RowHeights(rG) = 10

        'Nome Unità Immobiliare/Zona
        rG += 1
        griglia(rG, 1).Text = ziIDX.Descrizione
        griglia(rG, 1).Font.Bold = True
        griglia(rG, 1).TextColor = Color.Black
        griglia(rG, 1).BackColor = Color.WhiteSmoke
        griglia(rG, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(rG, 1, rG, 14))

        rG += 1
        griglia(rG, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(rG, 1, rG, 14))
        griglia.RowHeights(rG) = 10

        'Mesi
        rG += 1
        For c As Integer = 3 To 14
            griglia(rG, c).BackColor = Color.WhiteSmoke
            ' Column c shows month c - 2, so column 3 is January and column 14 is December,
            ' abbreviated and in upper case.
            griglia(rG, c).Text = MonthName(c - 2, True).ToUpper
            griglia(rG, c).Font.Bold = False
            griglia(rG, c).TextColor = Color.Black
            griglia(rG, c).HorizontalAlignment = GridHorizontalAlignment.Center
        Next

        rG += 1
        '1:Simbolo - 2:Unità di Misura - 3:Gen - 4:Feb ecc...
        For c As Integer = 1 To 14
            Select Case c
                ' Column 1 holds the symbol of each of the 12 rows, and column 2 holds its unit.
                Case 1
                    griglia(rG, c).Text = "nn"
                    griglia(rG + 1, c).Text = "Qi"

                    griglia(rG + 2, c).Text = "Qsol,i"
                    griglia(rG + 3, c).Text = "Qsol,e"
                    griglia(rG + 4, c).Text = "Qgn"
                    griglia(rG + 5, c).Text = "Qd + Qg + Qu + Qa"
                    griglia(rG + 6, c).Text = "Qr"
                    griglia(rG + 7, c).Text = "Qhv"
                    griglia(rG + 8, c).Text = "QH,ht"
                    griglia(rG + 9, c).Text = "gamma H"
                    griglia(rG + 10, c).Text = "etaH,gn"
                    griglia(rG + 11, c).Text = "QHnd"

                    griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Left
                ' Energy rows take pUM as their unit. The gamma H and etaH,gn rows have none and
                ' are printed without the pC factor.
                Case 2
                    griglia(rG, c).Text = "gg"
                    griglia(rG + 1, c).Text = pUM
                    griglia(rG + 2, c).Text = pUM
                    griglia(rG + 3, c).Text = pUM
                    griglia(rG + 4, c).Text = pUM
                    griglia(rG + 5, c).Text = pUM
                    griglia(rG + 6, c).Text = pUM
                    griglia(rG + 7, c).Text = pUM
                    griglia(rG + 8, c).Text = pUM
                    griglia(rG + 9, c).Text = ""
                    griglia(rG + 10, c).Text = ""
                    griglia(rG + 11, c).Text = pUM

                    griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Center
                ' Data column c reads month index c - 3, so column 3 reads index 0. The day row
                ' uses the format 0;0;\-, so 31 shows as 31 and zero as a dash. Energy values are
                ' multiplied by pC before formatting with cForma.
                Case Else
                    'Righe
                    griglia(rG, c).Text = ziIDX.outINV.ggMeseRiscaldamento(c - 3).ToString("0;0;\-")
                    griglia(rG + 1, c).Text = (ziIDX.outINV.risultatiH.Qi(c - 3) * Me.pC).ToString(cForma)
                    griglia(rG + 2, c).Text = (ziIDX.outINV.risultatiH.Qsol_i(c - 3) * Me.pC).ToString(cForma)
                    griglia(rG + 3, c).Text = (ziIDX.outINV.risultatiH.Qsol_e(c - 3) * Me.pC).ToString(cForma)
                    griglia(rG + 4, c).Text = (ziIDX.outINV.risultatiH.Qgn(c - 3) * Me.pC).ToString(cForma)
                    ' This row sums the four monthly terms Qd, Qg, Qu and Qa before scaling.
                    griglia(rG + 5, c).Text = ((ziIDX.outINV.risultatiH.Qd(c - 3) + ziIDX.outINV.risultatiH.Qg(c - 3) + ziIDX.outINV.risultatiH.Qu(c - 3) + ziIDX.outINV.risultatiH.Qa(c - 3)) * Me.pC).ToString(cForma)
                    griglia(rG + 6, c).Text = (ziIDX.outINV.risultatiH.Qr(c - 3) * Me.pC).ToString(cForma)
                    griglia(rG + 7, c).Text = (ziIDX.outINV.risultatiH.QHv_EFF(c - 3) * Me.pC).ToString(cForma)
                    griglia(rG + 8, c).Text = (ziIDX.outINV.risultatiH.QH_ht_EFF(c - 3) * Me.pC).ToString(cForma)
                    griglia(rG + 9, c).Text = ziIDX.outINV.risultatiH.gammaH_EFF(c - 3).ToString(cForma)
                    griglia(rG + 10, c).Text = ziIDX.outINV.risultatiH.etaH_gn_EFF(c - 3).ToString(cForma)
                    griglia(rG + 11, c).Text = (ziIDX.outINV.risultatiH.QH_nd(c - 3) * Me.pC).ToString(cForma)

                    ' Data columns become Static cells, so their values are shown but not edited.
                    griglia.ColStyles(c).CellType = "Static"
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Shows the domestic hot water data of zone numZona: temperatures, surfaces, water volume and
    ''' the monthly Qhw split.
    ''' </summary>
    Private Sub Risultati_Involucro_W(ByVal griglia As GridControl, numZona As Integer)
        On Error Resume Next

        'Carica la XML H e W della zona specificata in numZona

        Dim pQUANTO_CALCOLO As Archivi.ClGlobal.E_QUANTO_CALCOLO
        Dim pCOME_CALCOLO As Archivi.ClGlobal.E_COSA_CALCOLO
        Dim pCON_QUALE_TELAIO As Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO
        Archivi.ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(pQUANTO_CALCOLO, pCOME_CALCOLO, pCON_QUALE_TELAIO)

        Dim inv = New clSalvataggio_Involucro_2013(pQUANTO_CALCOLO, pCOME_CALCOLO, pCON_QUALE_TELAIO, Me.Edificio, Me.Progetto, Me.FolderTemp, "", Me.Confronta, Me.Diagnosi, Me.GUID_Scenario, False)
        inv.CaricaDaXML()

        ' Same loading as the heating grid, with numZona indexing outINV_ZoneRiscaldate.
        Dim ziIDX As Archivi.Edificio.clZonaRiscaldata_11300 = inv.outINV_ZoneRiscaldate(numZona)

        'Allineamento avanzamento orizzontale griglia
        Dim rG As Integer = 1

        'Inizializza griglia
        Call initGrid_FabbisognoW(griglia)

        griglia(rG, 1).Text = My.Resources.INVOLUCRO
        griglia(rG, 1).Font.Bold = True
        griglia(rG, 1).TextColor = Color.Black
        griglia(rG, 1).BackColor = Color.WhiteSmoke
        griglia(rG, 1).HorizontalAlignment = GridHorizontalAlignment.Center
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(rG, 1, rG, 14))

        rG += 1
        griglia(rG, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(rG, 1, rG, 14))
        griglia.RowHeights(rG) = 10

        'Nome Unità Immobiliare/Zona

        rG += 1
        griglia(rG, 1).Text = ziIDX.Descrizione
        griglia(rG, 1).Font.Bold = True
        griglia(rG, 1).TextColor = Color.Black
        griglia(rG, 1).BackColor = Color.WhiteSmoke
        griglia(rG, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(rG, 1, rG, 14))

        rG += 1
        griglia(rG, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(rG, 1, rG, 14))
        griglia.RowHeights(rG) = 10

        rG += 1
        griglia(rG, 1).Text = My.Resources.T_erogazione
        griglia(rG, 2).Text = "°C"
        ' The delivery temperature comes from the zone. The inlet water temperature below comes
        ' from the shared tetaO for the project.
        griglia(rG, 3).Text = ziIDX.tetaEr.ToString(cForma)

        rG += 1
        griglia(rG, 1).Text = My.Resources.T_acqua_ingr
        griglia(rG, 2).Text = "°C"
        griglia(rG, 3).Text = Archivi.Edificio.clZonaRiscaldata_11300.tetaO(Me.Progetto).ToString(cForma)

        'Sup utile zona
        rG += 1
        Dim SU As Single
        ' The zone's useful surface is found by matching ids in gb_Zone. Without a match, SU stays
        ' 0.
        For i = 1 To Me.Progetto.IstanzaProprieta.gb_numZone
            Dim ui_elem = Me.Progetto.IstanzaProprieta.gb_Zone(i)
            If ui_elem.id = ziIDX.Id Then
                SU = ui_elem.SUtile
                Exit For
            End If
        Next
        ' rG was already advanced once above, so row 7 stays blank and this label lands on row 8.
        rG += 1
        griglia(rG, 1).Text = My.Resources.Sup_utile_zona
        griglia(rG, 2).Text = "m²"
        griglia(rG, 3).Text = SU.ToString(cForma)

        'Sup utile unità immobiliare (SULTIMO ELEMENTO DELLA LISTA)
        rG += 1
        griglia(rG, 1).Text = My.Resources.Sup_utile_unità_imm
        griglia(rG, 2).Text = "m²"
        ' The unit surface is the value stored in the results, not a sum over the zones.
        griglia(rG, 3).Text = ziIDX.outINV.Qhw_2013_SUtile_UI_ZRconACS.ToString(cForma) 'Formatto il testo "#,##0.00"

        'Volume utile acqua unità immobiliare
        rG += 1

        Dim VW As Double = 0

        ' Residential zones take the volume already stored at index 0 of Qhw_2013_Vw.
        If ziIDX.E_Residenziale Then    'Residenziale
            VW = ziIDX.outINV.Qhw_2013_Vw(0)
        Else                            'Non residenziale
            ' Non-residential zones store an activity code and its count as alternating entries of
            ' a semicolon list.
            Dim TipoAtt() As String = Split(ziIDX.MEMO_TipoAttivitaACS_2013, ";")
            Dim nTipoAtt As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013
            Dim Nu As Double
            Dim a As Double

            ' Each pass reads one pair: av points at the count and av - 1 at the code, and the av
            ' += 1 inside plus Next advance two steps. For "5;20;8;4" it reads (5, 20) and (8, 4),
            ' then stops at av = 5.
            For av = 1 To TipoAtt.Length - 1
                nTipoAtt = CInt(TipoAtt(av - 1))
                Nu = Val(TipoAtt(av))
                ' For this activity type, the count is replaced by the zone's useful surface.
                If nTipoAtt = mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici Then Nu = ziIDX.SupUtile
                a = mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aA(nTipoAtt)
                ziIDX.outINV.Qhw_2013_Nu.Add(Nu)
                ziIDX.outINV.Qhw_2013_a.Add(a)
                ' Each pair's count, coefficient and their product are appended to the result
                ' lists, and the product is added to VW.
                ziIDX.outINV.Qhw_2013_Vw.Add(Nu * a)
                VW += Nu * a
                av += 1
            Next
        End If

        griglia(rG, 1).Text = My.Resources.V_acqua_unità_imm_Vw
        griglia(rG, 2).Text = "m³"
        griglia(rG, 3).Text = VW.ToString(cForma)

        ' One blank row is left before the month header.
        rG += 2
        '1:Simbolo - 2:Unità di Misura - 3:Gen - 4:Feb ecc...
        For c As Integer = 3 To 14
            griglia(rG, c).BackColor = Color.WhiteSmoke
            griglia(rG, c).Text = MonthName(c - 2, True).ToUpper
            griglia(rG, c).Font.Bold = False
            griglia(rG, c).TextColor = Color.Black
            griglia(rG, c).HorizontalAlignment = GridHorizontalAlignment.Center
        Next

        rG += 1
        '1:Simbolo - 2:Unità di Misura - 3:Gen - 4:Feb ecc...
        For c As Integer = 1 To 14
            Select Case c
                Case 1
                    griglia(rG, c).Text = "Qhw"
                    griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Left
                Case 2
                    griglia(rG, c).Text = pUM
                    griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Center
                Case Else
                    'Righe
                    griglia(rG, c).Text = ((ziIDX.outINV.Qhw_2013 / 365) * Date.DaysInMonth(2010, c - 3 + 1)).ToString(cForma)
                    griglia.ColStyles(c).CellType = "Static"
            End Select

        Next

    End Sub

End Class
