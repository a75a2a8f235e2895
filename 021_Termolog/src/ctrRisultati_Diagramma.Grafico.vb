' Shows calculation results for a building's plant in a grid and a monthly column chart, driven by
' a tree of plant nodes. A node click reaches Risultati, which reads the node's pipe-separated
' name and the selected tab and calls one result generator to fill gridcontrol1. Grafico_Mostra
' then charts the twelve month cells of the grid's current row. Moving the current cell, or
' expanding or collapsing the splitter, redraws the chart. The remaining handlers pan and zoom the
' tree, manage tooltips and paint panel borders. New_Load must run first, because it sets the
' scenario flags that the generators use when they reload plant data.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System.Windows.Forms
Imports Syncfusion
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Chart
Imports DevComponents.Tree
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl



#Region "FUNZIONI E SUBROUTINE"

#Region "GRIGLIA RISULTATI ESTERNE"

    ''' <summary>
    ''' Writes generation results for one plant as one ten-row block per generator, with monthly
    ''' values taken from each generator's outC results. numZona and guidsi are accepted, and guidct
    ''' selects the plant.
    ''' </summary>
    Private Sub Risultati_Generazione_C(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidct As String)
        'Inizializzazione
        On Error Resume Next
        initGrid_Generazione(griglia)

        ' Clears previous content. Each generator then extends it to the last row of its block.
        griglia.RowCount = 1

        ' Plant data is loaded from XML again on every call. The loader is built from the
        ' Confronta, Diagnosi and GUID_Scenario fields that New_Load sets.
        Dim _eCosa As Archivi.clGlobal.E_COSA_CALCOLO
        Archivi.clGlobal.OutputXML_IMPIANTO_ParametriDefault(_eCosa)
        Dim UI As New clSalvataggio_DettagliImpianto_2013(_eCosa, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp)
        UI.CaricaDaXML()

        ' Riga is the next row to write. Each block uses ten rows, so blocks start at rows 1, 11,
        ' 21 and so on.
        Dim Riga As Integer = 1

        Dim CT As cl_CentraleTermica = UI.CentraliTermiche.Find(guidct)
        ' Each computed generator links to its database record through ID_DB, and that record
        ' links to its XML description through GUID_XML.
        For Each G In CT.generatori_CALCOLO

            Dim G_DB As clGeneratore_DB
            Dim G_Base As clGeneratoreBase_XML
            G_DB = CT.generatori_DB.FindById(G.ID_DB)
            G_Base = CT.generatori_XML.FindByGUID_XML(G_DB.GUID_XML)

            'Intestazione mese
            With griglia
                ' RowCount is raised to the block's last row before any writes. With Riga 1 the
                ' block covers rows 1 to 10: title, spacer, name, spacer, month header, then rows
                ' 6 to 10 for data. The next block sets RowCount to 20.
                .RowCount = Riga + 9
                griglia(Riga, 1).Text = My.Resources.GENERAZIONE
                griglia(Riga, 1).Font.Bold = True
                griglia(Riga, 1).TextColor = Color.Black
                griglia(Riga, 1).BackColor = Color.WhiteSmoke
                griglia(Riga, 1).HorizontalAlignment = GridHorizontalAlignment.Center
                ' Merging columns 1 to 14 lets the title span the whole table width.
                griglia.CoveredRanges.Add(GridRangeInfo.Cells(Riga, 1, Riga, 14))
                'riga vuota 
                Riga += 1
                griglia(Riga, 2).Text = ""
                griglia.CoveredRanges.Add(GridRangeInfo.Cells(Riga, 1, Riga, 14))
                ' Spacer rows are merged and shortened so they only separate sections visually.
                griglia.RowHeights(Riga) = 10
                'Sotto-intestazione utenze
                Riga += 1
                griglia(Riga, 1).Text = G_DB.NomeGeneratore
                griglia(Riga, 1).Font.Bold = True
                griglia(Riga, 1).TextColor = Color.Black
                griglia(Riga, 1).BackColor = Color.WhiteSmoke
                griglia(Riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
                griglia.CoveredRanges.Add(GridRangeInfo.Cells(Riga, 1, Riga, 14))
                'riga vuota 
                Riga += 1
                griglia(Riga, 2).Text = ""
                griglia.CoveredRanges.Add(GridRangeInfo.Cells(Riga, 1, Riga, 14))
                griglia.RowHeights(Riga) = 10
                Riga += 1
                ' Columns 3 to 14 map to months 1 to 12 through jCol - 2, so column 3 shows the
                ' abbreviated January name.
                For jCol = 3 To 14
                    griglia(Riga, jCol).BackColor = Color.WhiteSmoke
                    griglia(Riga, jCol).Text = MonthName(jCol - 2, True).ToUpper
                    griglia(Riga, jCol).Font.Bold = False
                    griglia(Riga, jCol).TextColor = Color.Black
                    griglia(Riga, jCol).HorizontalAlignment = GridHorizontalAlignment.Center
                Next
                Riga += 1
                ' Column 1 holds the quantity labels and column 2 the unit pUM. FC,gn gets no
                ' unit. Offset +3 is left blank as a spacer between FC,gn/Qgn,in and Qaux,gn.
                For jCol = 1 To 14
                    Select Case jCol
                        Case 1
                            .Item(Riga, 1).Text = "Qgn,out"
                            .Item(Riga + 1, 1).Text = "FC,gn"
                            .Item(Riga + 2, 1).Text = "Qgn,in"
                            .Item(Riga + 3, 1).Text = ""
                            .Item(Riga + 4, 1).Text = "Qaux,gn"
                            ' ColStyles sets the style for the whole column, so each block writes
                            ' the same value again.
                            .ColStyles.Item(jCol).HorizontalAlignment = GridHorizontalAlignment.Left
                        Case 2
                            .Item(Riga, jCol).Text = pUM
                            .Item(Riga + 1, jCol).Text = ""
                            .Item(Riga + 2, jCol).Text = pUM
                            .Item(Riga + 3, jCol).Text = ""
                            .Item(Riga + 4, jCol).Text = pUM
                            .ColStyles.Item(jCol).HorizontalAlignment = GridHorizontalAlignment.Center
                        Case Else
                            ' Month index jCol - 3 runs from 0 to 11, so column 3 reads element 0.
                            ' The energy quantities are multiplied by pC, while FC,gn is written
                            ' unscaled. All values are formatted with cForma.
                            .Item(Riga, jCol).Text = (pC * G.outC.Qgn_out(jCol - 3)).ToString(cForma)  'mese
                            .Item(Riga + 1, jCol).Text = G.outC.Fc_gn(jCol - 3).ToString(cForma)
                            .Item(Riga + 2, jCol).Text = (pC * G.outC.Qgn_in(jCol - 3)).ToString(cForma)
                            .Item(Riga + 4, jCol).Text = (pC * G.outC.Qaux_gn(jCol - 3)).ToString(cForma)
                            .ColStyles.Item(jCol).CellType = "Static"
                    End Select
                Next
                'caselle unite
                .CoveredRanges.Add(GridRangeInfo.Cells(Riga + 3, 1, Riga + 3, 14))
                .RowHeights(Riga + 3) = 10
                ' Adding 5 moves past the four data rows and the spacer to the next block's title
                ' row. For example, 6 + 5 = 11.
                Riga += 5
            End With
        Next

    End Sub

#End Region

#Region "INOLTRO"

    ''' <summary>
    ''' Fills the result grid for a clicked tree node, then refreshes the chart and drops trailing
    ''' empty rows.
    ''' </summary>
    Private Sub Risultati(ByVal nodo As Node)
        On Error Resume Next

        'Inizio lista
        Dim RG As Syncfusion.Windows.Forms.Grid.GridControl
        RG = gridcontrol1
        RG.BeginUpdate()

        ' Field 0 of the node name is the kind code. Field 1 is a one-based number passed on as
        ' zero-based, so "3" becomes 2. Field 5 is a GUID. Kinds A, S, G and U also pass field 7,
        ' a second GUID.
        Select Case nodo.Name.Split("|")(0)
            Case "Z" 'ZONE
                ' Tab index 0, 1 and 2 choose the heating, water or cooling variant of each
                ' generator.
                Select Case TabControlAdv1.SelectedIndex
                    Case 0 'HEAD
                        ' Zone results need only the zone index; no GUID is passed.
                        Risultati_Involucro_H(gridcontrol1, CDbl(nodo.Name.Split("|")(1)) - 1)
                    Case 1 'WIN
                        Risultati_Involucro_W(gridcontrol1, CDbl(nodo.Name.Split("|")(1)) - 1)
                    Case 2 'COOL
                        Risultati_Involucro_C(gridcontrol1, CDbl(nodo.Name.Split("|")(1)) - 1)
                End Select

            Case "E" 'EMISSIONE
                Select Case TabControlAdv1.SelectedIndex
                    Case 0 'HEAD
                        Risultati_EmissioneRegolazione_H(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5)) '5=GuidSingolo
                    Case 1 'WIN
                        Risultati_EmissioneRegolazione_W(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5))
                    Case 2 'COOL
                        Risultati_EmissioneRegolazione_C(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5))
                End Select
            Case "1" 'Distribuzione Primaria
                Select Case TabControlAdv1.SelectedIndex
                    Case 0 'HEAD
                        Risultati_DistribuzionePrimaria_H(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5))
                    Case 1 'WIN
                        Risultati_DistribuzionePrimaria_W(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5))
                    Case 2 'COOL
                        Risultati_DistribuzionePrimaria_C(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5))
                End Select
            Case "2" 'Distribuzione Secondaria
                Select Case TabControlAdv1.SelectedIndex
                    Case 0 'HEAD
                        Risultati_DistribuzioneSecondaria_H(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5))
                    ' With tab 1 selected, kinds 2, 3 and U call no generator, so the grid keeps
                    ' its previous content.
                    Case 1 'WIN

                    Case 2 'COOL
                        Risultati_DistribuzioneSecondaria_C(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5))
                End Select
            Case "3" 'Distribuzione Terziaria
                Select Case TabControlAdv1.SelectedIndex
                    Case 0 'HEAD
                        Risultati_DistribuzioneTerziaria_H(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5))
                    Case 1 'WIN

                    Case 2 'COOL
                        Risultati_DistribuzioneTerziaria_C(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5))
                End Select
            Case "A" 'Accumulo
                Select Case TabControlAdv1.SelectedIndex
                    Case 0 'HEAD
                        Risultati_Accumulo_H(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                    Case 1 'WIN
                        Risultati_Accumulo_W(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                    Case 2 'COOL
                        Risultati_Accumulo_C(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                End Select
            Case "S" 'Solare
                Select Case TabControlAdv1.SelectedIndex
                    Case 0 'HEAD
                        Risultati_Solare_H(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                    Case 1 'WIN
                        Risultati_Solare_W(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                End Select
            Case "G" 'Generazione
                Select Case TabControlAdv1.SelectedIndex
                    Case 0 'HEAD
                        Risultati_Generazione_H(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                    Case 1 'WIN
                        Risultati_Generazione_W(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                    Case 2 'COOL
                        ' Field 7 becomes guidct in Risultati_Generazione_C, where it locates the
                        ' plant whose generators are listed.
                        Risultati_Generazione_C(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                End Select
            Case "U" 'UTA
                Select Case TabControlAdv1.SelectedIndex
                    Case 0 'HEAD
                        Risultati_UTA_H(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                    Case 1 'WIN

                    Case 2 'COOL
                        Risultati_UTA_C(gridcontrol1, CInt(nodo.Name.Split("|")(1)) - 1, nodo.Name.Split("|")(5), nodo.Name.Split("|")(7))
                End Select
        End Select

        'Fine risultati griglia 
        RG.EndUpdate()
        gridcontrol1.Refresh()
        ' DoEvents processes pending window messages, so the grid repaints before the chart is
        ' built. Other queued events may also run at this point.
        Application.DoEvents()

        ' If the splitter is already open, the current row is charted. Otherwise, opening it
        ' raises ExpandedChanged, which charts row 6 instead.
        If ExpandableSplitter1.Expanded Then
            'Grafico
            Grafico_Mostra(ChartControl1, gridcontrol1.CurrentCell.RowIndex)
        Else
            ExpandableSplitter1.Expanded = True
        End If

        'COLONNE
        Call initGrid_Colonne()

        ' LastRow stays 0 when column 1 of the last row is filled, and no trimming is done in that
        ' case.
        Dim LastRow As Integer = 0
        ' Scans upward from RowCount while column 1 is empty, so LastRow ends at the first row
        ' of the trailing empty run.
        For iRow = gridcontrol1.RowCount To 1 Step -1
            If gridcontrol1.Item(iRow, 1).Text = "" Then
                LastRow = iRow
            Else
                Exit For
            End If
        Next

        'PER la rimozione delle righe in eccesso :/
        If LastRow > 0 Then
            ' Example: RowCount 29, rows 25 to 29 empty and row 24 filled gives LastRow 25 and
            ' RowCount 24. Spacer rows at the end are dropped too, since their column 1 is empty.
            gridcontrol1.RowCount = LastRow - 1
        End If

    End Sub

#End Region

#Region "GRAFICO"

    ''' <summary>
    ''' Resets the chart before each draw. It clears the series and switches the X axis to user-mode
    ''' labels, so only the labels added by Grafico_Mostra appear. The Y axis starts at 0.
    ''' </summary>
    Private Sub Grafico_Prepara(ByVal grafico As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next
        grafico.Series.Clear()

        'CONFIGURO IL GRAFICO
        With grafico
            .PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.UserMode
            .PrimaryXAxis.Labels.Clear()
            .PrimaryXAxis.LabelRotate = True
            .PrimaryXAxis.LabelRotateAngle = -90
            .PrimaryXAxis.Title = ""

            .PrimaryYAxis.Range.Min = 0
            .PrimaryYAxis.Title = ""

            .ShowToolTips = True
            .BackColor = Color.White
            .ChartInterior = New Syncfusion.Drawing.BrushInfo(Color.Transparent)
            .BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
            .ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
            .ColumnWidthMode = ChartColumnWidthMode.DefaultWidthMode
            .Spacing = 50

            .ShowLegend = False

            .BackColor = Color.White
            .ChartInterior = New Syncfusion.Drawing.BrushInfo(Color.Transparent)
            .BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
            .ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)

            .PrimaryXAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            .PrimaryXAxis.GridLineType.ForeColor = Color.Silver
            .PrimaryYAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            .PrimaryYAxis.GridLineType.ForeColor = Color.Silver
        End With
    End Sub

    ''' <summary>
    ''' Charts one grid row as twelve monthly columns, with the row's label and unit as the title.
    ''' </summary>
    Private Sub Grafico_Mostra(ByVal grafico As Syncfusion.Windows.Forms.Chart.ChartControl, ByVal RIGA As Integer)
        On Error Resume Next
        ' Rows 1 to 5 hold titles, spacers and the month header in the generation layout. Raising
        ' RIGA to 6 means a click on those rows charts the first data row instead.
        If RIGA < 6 Then RIGA = 6
        grafico.BeginUpdate()
        grafico.Text = ""
        'CARICO I VALORI NEL GRAFICO
        Grafico_Prepara(grafico)

        Dim serie As New ChartSeries("-")

        Dim MAX As Single = Single.MinValue
        Dim min As Single = Single.MaxValue

        For jCol As Int16 = 3 To 14
            Dim value As Single = 0
            ' A blank or non-numeric cell counts as 0, so each call adds twelve points at x 0 to
            ' 11.
            If IsNumeric(gridcontrol1.Item(RIGA, jCol).Text) Then
                value = CDbl(gridcontrol1.Item(RIGA, jCol).Text)
            End If
            serie.Points.Add(jCol - 3, value)
            MAX = Math.Max(MAX, value)
            min = Math.Min(min, value)
        Next

        For jCol As Int16 = 0 To 11
            ' Label positions 0 to 11 match the point x values, so each column sits under its
            ' month name.
            grafico.PrimaryXAxis.Labels.Add(New ChartAxisLabel(MonthName(jCol + 1, True), Color.Black, New Font("Tahoma", 7), jCol, "", ChartValueType.Custom))
        Next

        For ip = 0 To serie.Points.Count - 1
            serie.Styles.Item(ip).DisplayText = False
            serie.Styles.Item(ip).TextOrientation = ChartTextOrientation.UpLeft
            serie.Styles.Item(ip).Border.Color = Color.Orange
            serie.Styles.Item(ip).Border.Width = 0
            serie.Styles.Item(ip).Interior = New Syncfusion.Drawing.BrushInfo(Color.Orange)
            ' The point text holds the value formatted with one decimal; 1234.56 becomes 1,234.6.
            serie.Styles.Item(ip).Text = serie.Points.Item(ip).YValues(0).ToString("#,##0.0")
        Next

        serie.Type = ChartSeriesType.Column
        grafico.Series.Add(serie)

        grafico.Title.Font = New System.Drawing.Font("Tahoma", 8.0!, FontStyle.Bold, GraphicsUnit.Point, CType(CByte(0), Byte))
        grafico.Font = New System.Drawing.Font("Tahoma", 7.0!, FontStyle.Regular, GraphicsUnit.Point, CType(CByte(0), Byte))

        grafico.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        grafico.Titles.Item(0).Visible = True
        ' The title joins column 1 and column 2, for example Qgn,out followed by the pUM unit in
        ' brackets. The chart's Text copies it.
        grafico.Title.Text = gridcontrol1.Item(RIGA, 1).Text & " [" & gridcontrol1.Item(RIGA, 2).Text & "]"
        grafico.Text = grafico.Title.Text

        grafico.Title.Visible = True
        grafico.PrimaryXAxis.Title = ""

        grafico.PrimaryYAxis.Font = New System.Drawing.Font("Tahoma", 7.0!, FontStyle.Regular, GraphicsUnit.Point, CType(CByte(0), Byte))
        grafico.PrimaryXAxis.Font = New System.Drawing.Font("Tahoma", 7.0!, FontStyle.Regular, GraphicsUnit.Point, CType(CByte(0), Byte))

        grafico.Series.Item(0).Style.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb((CType(CType(255, Byte), Integer)), (CType(CType(204, Byte), Integer)), (CType(CType(0, Byte), Integer))))
        grafico.Series.Item(0).Style.Border.Color = System.Drawing.Color.FromArgb((CType(CType(255, Byte), Integer)), (CType(CType(204, Byte), Integer)), (CType(CType(0, Byte), Integer)))

        grafico.PrimaryYAxis.Range.Min = 0
        ' The Y maximum adds 10% headroom, and the interval splits it into five steps. A maximum
        ' of 500 gives an axis maximum of 550 with interval 110. If all twelve values are 0, both
        ' the maximum and the interval become 0.
        If MAX <> Single.MinValue Then grafico.PrimaryYAxis.Range.Max = MAX * 1.1
        grafico.PrimaryYAxis.Range.Interval = grafico.PrimaryYAxis.Range.Max / 5
        grafico.PrimaryYAxis.Format = "#,##0.00"

        ' The X range runs from -1 to the point count (12), which leaves an empty slot on each
        ' side so the end columns are not cut by the axis.
        grafico.PrimaryXAxis.Range.Min = -1
        grafico.PrimaryXAxis.Range.Max = serie.Points.Count

        grafico.Redraw(True)
        grafico.EndUpdate()
        grafico.Refresh()
    End Sub

    ''' <summary>
    ''' Looks up a system name by GUID, searching the _H, _C and _W lists in that order and
    ''' returning the first match. If nothing matches, it returns R, which is never assigned, so the
    ''' result is Nothing.
    ''' </summary>
    Private Function getNomeSI(ByVal guid As String) As String
        On Error Resume Next
        Dim R As String
        For ii = 0 To Edificio.SistemiImpiantistici_H.Count - 1
            If Edificio.SistemiImpiantistici_H(ii).GUID = guid Then
                Return Edificio.SistemiImpiantistici_H(ii).Nome
            End If
        Next

        For ii = 0 To Edificio.SistemiImpiantistici_C.Count - 1
            If Edificio.SistemiImpiantistici_C(ii).GUID = guid Then
                Return Edificio.SistemiImpiantistici_C(ii).Nome
            End If
        Next
        For ii = 0 To Edificio.SistemiImpiantistici_W.Count - 1
            If Edificio.SistemiImpiantistici_W(ii).GUID = guid Then
                Return Edificio.SistemiImpiantistici_W(ii).Nome
            End If
        Next
        Return R
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Moving to another row in the grid charts that row.
    ''' </summary>
    Private Sub gridcontrol1_CurrentCellMoved(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellMovedEventArgs) Handles gridcontrol1.CurrentCellMoved
        Grafico_Mostra(ChartControl1, gridcontrol1.CurrentCell.RowIndex)
    End Sub

    ''' <summary>
    ''' Both combo handlers route to AggiornaComboVisualizza.
    ''' </summary>
    Private Sub cmbVisualizza_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisualizza.SelectedIndexChanged
        AggiornaComboVisualizza()
    End Sub

    Private Sub cmbServizio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        AggiornaComboVisualizza()
    End Sub

    ''' <summary>
    ''' A change of UI or of tab rebuilds the view through Aggiorna.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUI.SelectedIndexChanged
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Keeps the bar half as wide as the panel and centred. For a 400x100 panel and a 20-pixel bar,
    ''' the width is 200, Left is 100 and Top is 40.
    ''' </summary>
    Private Sub PanelProgressBar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelProgressBar.Resize
        On Error Resume Next
        Me.ProgressBar1.Width = CInt(PanelProgressBar.Width / 2)
        Me.ProgressBar1.Left = CInt((PanelProgressBar.Width / 2) - (Me.ProgressBar1.Width / 2))
        Me.ProgressBar1.Top = CInt((PanelProgressBar.Height / 2) - (Me.ProgressBar1.Height / 2))
    End Sub

    Private Sub TabControlAdv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlAdv1.SelectedIndexChanged
        Aggiorna()
    End Sub

#Region "TREEGX"

    ''' <summary>
    ''' Stores the anchor point that a middle-button drag measures from.
    ''' </summary>
    Private Sub treeGX1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeGX1.MouseDown
        px = e.X
        py = e.Y
    End Sub

    ''' <summary>
    ''' Middle-button drag pans the tree by moving its scroll positions.
    ''' </summary>
    Private Sub treeGX1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeGX1.MouseMove
        If e.Button = MouseButtons.Middle Then
            Dim px1 As Single, py1 As Single
            ' The delta is negated so the content follows the cursor. Dragging 30 pixels right
            ' lowers the horizontal scroll value by 30.
            px1 = -(e.X - px)
            py1 = -(e.Y - py)
            ' An axis moves only when the new value stays within the scroll range; otherwise that
            ' axis stays put for this event.
            If TreeGX1.HorizontalScroll.Value + px1 >= TreeGX1.HorizontalScroll.Minimum And TreeGX1.HorizontalScroll.Value + px1 <= TreeGX1.HorizontalScroll.Maximum Then
                TreeGX1.HorizontalScroll.Value += px1
            End If
            If TreeGX1.VerticalScroll.Value + py1 >= TreeGX1.VerticalScroll.Minimum And TreeGX1.VerticalScroll.Value + py1 <= TreeGX1.VerticalScroll.Maximum Then
                TreeGX1.VerticalScroll.Value += py1
            End If
            ' The anchor moves to the current point, so the next event scrolls by the incremental
            ' movement only.
            px = e.X
            py = e.Y
        End If
    End Sub

    ''' <summary>
    ''' Releasing the mouse with no node selected collapses the splitter, which hides the results
    ''' area.
    ''' </summary>
    Private Sub treeGX1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TreeGX1.MouseUp
        TreeGX1.Refresh()
        If TreeGX1.SelectedNode Is Nothing Then
            ExpandableSplitter1.Expanded = False
        End If
    End Sub

    Private Sub TreeGX1_NodeClick(sender As Object, e As TreeGXNodeMouseEventArgs) Handles TreeGX1.NodeClick
        Risultati(e.Node)
    End Sub

    ''' <summary>
    ''' Zoom changes by Delta / 1000, so one wheel notch of 120 adds or removes 0.12.
    ''' </summary>
    Private Sub treeGX1_MouseWheel(sender As Object, e As MouseEventArgs) Handles TreeGX1.MouseWheel
        If e.Delta > 0 Then
            TreeGX1.Zoom += e.Delta / 1000
        Else
            TreeGX1.Zoom += e.Delta / 1000
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Draws a silver line down the panel's left edge as a separator.
    ''' </summary>
    Private Sub PanelRisultati_Cuscino_Paint(sender As Object, e As PaintEventArgs) Handles PanelRisultati_Cuscino.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, PanelRisultati_Cuscino.Height)
    End Sub

    ''' <summary>
    ''' Runs on both expand and collapse. It puts the current cell at row 6, column 3 (the first
    ''' data row and first month of the generation layout) and charts row 6.
    ''' </summary>
    Private Sub ExpandableSplitter1_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandableSplitter1.ExpandedChanged
        On Error Resume Next
        If gridcontrol1 IsNot Nothing Then
            gridcontrol1.CurrentCell.MoveTo(6, 3, GridSetCurrentCellOptions.SetFocus)
            Grafico_Mostra(ChartControl1, 6)
        End If
    End Sub

    ''' <summary>
    ''' The line is drawn at Height - 1 because that is the panel's last visible pixel row.
    ''' </summary>
    Private Sub PanelTop_Paint(sender As Object, e As PaintEventArgs) Handles PanelTop.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, PanelTop.Height - 1, PanelTop.Width, PanelTop.Height - 1)
    End Sub

    ''' <summary>
    ''' The tree's tooltip shows the Tag of the node under the mouse; leaving the node clears it.
    ''' </summary>
    Private Sub TreeGX1_NodeMouseEnter(sender As Object, e As TreeGXNodeMouseEventArgs) Handles TreeGX1.NodeMouseEnter
        On Error Resume Next
        Me.ToolTip1.SetToolTip(Me.TreeGX1, e.Node.Tag)
    End Sub

    Private Sub TreeGX1_NodeMouseLeave(sender As Object, e As TreeGXNodeMouseEventArgs) Handles TreeGX1.NodeMouseLeave
        On Error Resume Next
        Me.ToolTip1.SetToolTip(Me.TreeGX1, "")
    End Sub

    ''' <summary>
    ''' Stores the diagnosis flag, the improved-scenario flag (as Confronta) and the scenario GUID,
    ''' then rebuilds the view. These fields are set before Aggiorna because the result generators
    ''' read them when loading plant data.
    ''' </summary>
    Public Sub New_Load(Optional ByVal _diagnosi As Boolean = False, Optional ByVal _StoCalcolandoScenarioMigliorato As Boolean = False, Optional ByVal _GUID_SCENARIO_ As String = "")
        Diagnosi = _diagnosi
        Confronta = _StoCalcolandoScenarioMigliorato
        GUID_Scenario = _GUID_SCENARIO_
        Aggiorna()
    End Sub
End Class
