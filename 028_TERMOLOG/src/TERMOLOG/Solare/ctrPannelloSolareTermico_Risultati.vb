' Shows the results of a solar thermal panel calculation in a user control made of a monthly grid,
' a summary grid and two column charts. The constructor fixes the energy unit and lays out both
' grids. New_Load then creates the two chart controls and places them. Mostra_Risultati runs last:
' it fills the summary grid, the monthly grid and the charts from one clSolare instance. Every
' energy value passes through coeff_Um, so the unit chosen in settaUm applies to all three views.
' The SiACS and SiRISC flags decide which columns, rows and charts get numbers and which get "-"
' or are hidden.
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti


Namespace TERMOLOG.Solare
Public Class ctrPannelloSolareTermico_Risultati


#Region " Variabili Private "

    ''' <summary>
    ''' When True, the monthly and summary grids write a demo marker instead of the computed
    ''' results.
    ''' </summary>
    Private pDemo As Boolean = False
    Private pIstanzaSolare As Archivi.Solare.clSolare
    ''' <summary>
    ''' Multiplier applied to every displayed energy value. It is set once in settaUm from the
    ''' global energy unit.
    ''' </summary>
    Private coeff_Um As Double
    ''' <summary>
    ''' Unit text used in the summary grid's unit column, in the chart titles and on the chart y
    ''' axis.
    ''' </summary>
    Private testo_Um As String
#End Region
#Region " Proprietà Public "
#End Region
#Region " Enumerazioni "

    Private Enum E_COLONNE_MENSILE
        Mese = 1
        Giorni
        Hh
        E
        QgnW
        QgnH
        QsolW
        QsolH
        fW
        fH
    End Enum

    Private Enum E_COLONNE_RISULTATI
        Campo = 1
        Valore
        UM
    End Enum
#End Region

#Region " Funzioni "
    ''' <summary>
    ''' Columns 1–10 of the monthly grid: month, days, then eight result columns (3–10).
    ''' </summary>
    Dim nColonneMensile As Integer = 10
    Dim nColonneRisultati As Integer = 3
    ''' <summary>
    ''' The order matters: settaUm must run before Init_GridRiassunto, which writes testo_Um into
    ''' the unit column. Init_GridMensile must also run before Init_GridRiassunto, because it sets
    ''' the splitter distance that the summary column width is computed from.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.

        ' On Error Resume Next
        InitializeComponent()
        settaUm()

        ' Aggiunge le istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        Init_GridMensile()
        Init_GridRiassunto()

    End Sub
    Private Sub settaUm()
        ' On Error Resume Next
        testo_Um = Strumenti.Formattazione.UMEnergia


        ' With "kWh" a value already multiplied by 3.6 comes back unchanged (100 × 3.6 × 1/3.6 =
        ' 100). With "MJ" it stays multiplied (100 × 3.6 × 1 = 360). Irradiation values are
        ' multiplied only by coeff_Um, so 36 becomes 10 in kWh.
        Select Case Strumenti.Formattazione.UMEnergia
            Case "kWh"
                coeff_Um = 1 / 3.6
            Case "MJ"
                coeff_Um = 1
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Must be called before Mostra_Risultati, since the chart controls used by Mostra_Grafici are
    ''' created here. The folder sets where each chart's HTML file lives.
    ''' </summary>
    Public Sub New_Load(ByVal demo As Boolean, ByVal folder As String)

        pDemo = demo
        ' Chart_Resize is bound with a Handles clause to these fields, so assigning new instances
        ' here is what attaches that handler to the new charts.
        ChartRISC = New Strumenti.Chart.ctrChartJS
        ChartACS = New Strumenti.Chart.ctrChartJS

        ChartRISC.BackColor = Color.White
        ChartRISC.Name = "ChartRISC"
        ChartACS.BackColor = Color.White
        ChartACS.Name = "ChartACS"

        ' Row 0 of tblGrafici holds the ChartACS chart and row 1 the ChartRISC chart.
        ' Mostra_Grafici sizes these rows by that convention.
        tblGrafici.Controls.Add(ChartRISC, 0, 1)
        tblGrafici.Controls.Add(ChartACS, 0, 0)

        ChartACS.NomeFile = IO.Path.Combine(folder, "CHART_DiagrammaACS.html")
        ChartRISC.NomeFile = IO.Path.Combine(folder, "CHART_DiagrammaRISC.html")
    End Sub
    ''' <summary>
    ''' Also keeps the instance in the pIstanzaSolare field after all three views are filled.
    ''' </summary>
    Public Sub Mostra_Risultati(ByVal pIstanzaSolare As Archivi.Solare.clSolare)
        For index = 1 To 12
            ' A monthly value of 99999 is overwritten with 0 in the caller's own arrays, so grids,
            ' totals and charts all show zero for it. The change persists in the passed instance.
            If pIstanzaSolare.Q_gn_w_out(index) = 99999 Then pIstanzaSolare.Q_gn_w_out(index) = 0
            If pIstanzaSolare.QH_gn_out(index) = 99999 Then pIstanzaSolare.QH_gn_out(index) = 0
        Next

        ' The monthly grid builds its tooltips from label texts set in the summary grid at
        ' construction, not from the values written here.
        Mostra_RisultatiRiassunto(pIstanzaSolare)
        Mostra_RisultatiMensili(pIstanzaSolare)
        Mostra_Grafici(pIstanzaSolare)
        Me.pIstanzaSolare = pIstanzaSolare
    End Sub


#Region " Routines Grid Mensile "


    ''' <summary>
    ''' Builds the fixed part of the monthly grid: the header row, month names, day counts and
    ''' alternating shading. The result cells are left for Mostra_RisultatiMensili.
    ''' </summary>
    Private Sub Init_GridMensile()
        ' On Error Resume Next
        Griglia.initGriglia(gridMensile, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.PulisciGriglia(gridMensile)
        Griglia.GrigliaDefaultAlignRight(gridMensile)

        gridMensile.ListBoxSelectionMode = SelectionMode.One
        gridMensile.BackColor = Color.White
        gridMensile.Properties.BackgroundColor = Color.White
        gridMensile.EnterKeyBehavior = GridDirectionType.Right
        gridMensile.BeginUpdate()

        gridMensile.ColCount = nColonneMensile

        ' Row 0 is the header, rows 1–12 are January to December and row 13 holds the totals.
        gridMensile.RowCount = 13
        gridMensile.HideCols.Item(0) = True


        ' The height is sized to show every row, with 3 extra pixels per row.
        gridMensile.Height = gridMensile.RowCount * (gridMensile.DefaultRowHeight + 3)

        gridMensile.ColStyles(1).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.FromArgb(144, 145, 146))
        gridMensile.Item(0, 1).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.FromArgb(144, 145, 146))


        gridMensile.Model.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        For i As Short = 1 To nColonneMensile
            gridMensile.Model.ColStyles(i).CellType = "Static"
            gridMensile.Item(0, i).Font.Bold = True
            gridMensile.Item(0, i).TextColor = Color.Gray
        Next

        ' Despite its name, col is used as a row index here (Item takes row, then column): 0 is
        ' the header row and it is later advanced through rows 1–13.
        Dim col As Integer = 0
        gridMensile.Item(col, 1).CellValue = My.Resources.Mese
        gridMensile.Item(col, 2).CellValue = My.Resources.gg
        gridMensile.Item(col, 3).CellValue = "E"
        gridMensile.Item(col, 4).CellValue = "E ostr"
        gridMensile.Item(col, 5).CellValue = "Qgn,out,W"
        gridMensile.Item(col, 6).CellValue = "Qgn,out,H"
        gridMensile.Item(col, 7).CellValue = "Qsol,out,W"
        gridMensile.Item(col, 8).CellValue = "Qsol,out,H"
        gridMensile.Item(col, 9).CellValue = "fW"
        gridMensile.Item(col, 10).CellValue = "fH"

        gridMensile.ColWidths(1) = 65
        gridMensile.ColWidths(2) = 35
        gridMensile.ColWidths(3) = 60
        gridMensile.ColWidths(4) = 60
        gridMensile.ColWidths(5) = 75
        gridMensile.ColWidths(6) = 75
        gridMensile.ColWidths(7) = 75
        gridMensile.ColWidths(8) = 75
        gridMensile.ColWidths(9) = 60
        gridMensile.ColWidths(10) = 60

        ' Set here because Init_GridRiassunto, which runs next, derives its first column width
        ' from this distance.
        SplitMAIN.SplitterDistance = 670

        Dim oddColor As Boolean = True
        For i As Integer = 1 To 12
            col += 1
            gridMensile.Item(col, 1).Text = MonthName(i, False)
            ' 2010 is not a leap year, so February shows 28 days and the twelve rows add up to the
            ' fixed total of 365 in row 13.
            gridMensile.Item(col, 2).CellValue = DateTime.DaysInMonth(2010, i)

            If oddColor Then
                gridMensile.RowStyles(col).BackColor = Color.WhiteSmoke
            End If
            oddColor = Not oddColor
        Next
        ' After twelve toggles oddColor is True again, so the totals row (13) is shaded like rows
        ' 1, 3, …, 11.
        col += 1

        gridMensile.RowStyles(col).Font.Bold = True
        gridMensile.Item(col, 1).Text = My.Resources.TOTALI
        gridMensile.Item(col, 2).CellValue = "365"

        If oddColor Then
            gridMensile.RowStyles(col).BackColor = Color.WhiteSmoke
        End If

        gridMensile.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills result columns 3–10 for months 1–12 and the totals row 13. Columns 1–2 keep the names
    ''' and days from Init_GridMensile.
    ''' </summary>
    Private Sub Mostra_RisultatiMensili(ByVal pIstanzaSolare As Archivi.Solare.clSolare)
        ' On Error Resume Next
        Dim risultato As String = String.Empty


        ' In demo mode every result cell of rows 1–13 gets the literal "demo", and no instance
        ' value is read.
        If pDemo Then

            risultato = "demo"
            For riga = 1 To 13
                For col As Short = 3 To nColonneMensile
                    gridMensile.Item(riga, col).CellValue = risultato
                Next
            Next
        Else

            Dim giorni As Integer = 0
            For mese = 1 To 12
                giorni = DateTime.DaysInMonth(2010, mese)

                For col As Short = 3 To nColonneMensile
                    ' Irradiation arrays on Sole are read with mese - 1 (zero-based), while the Q
                    ' and FrazioneSolare arrays are read with mese (one-based). Columns 5, 7 and 9
                    ' depend on SiACS, and 6, 8 and 10 on SiRISC.
                    Select Case col
                        Case 3 : risultato = Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(mese - 1) * coeff_Um, "#,##0.0")
                        Case 4 : risultato = Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(mese - 1) * coeff_Um, "#,##0.0")
                        ' Example in kWh: Q_gn_w_out(mese) = 250 gives 250 × 3.6 × (1/3.6) =
                        ' 250.0.
                        Case 5 : risultato = IIf(pIstanzaSolare.SiACS, Format(pIstanzaSolare.Q_gn_w_out(mese) * 3.6 * coeff_Um, "#,##0.0"), "-")
                        Case 6 : risultato = IIf(pIstanzaSolare.SiRISC, Format(pIstanzaSolare.QH_gn_out(mese) * 3.6 * coeff_Um, "#,##0.0"), "-")
                        Case 7 : risultato = IIf(pIstanzaSolare.SiACS, Format(pIstanzaSolare.Q_sol_out_W(mese) * 3.6 * coeff_Um, "#,##0.0"), "-")
                        Case 8 : risultato = IIf(pIstanzaSolare.SiRISC, Format(pIstanzaSolare.Q_sol_out_H(mese) * 3.6 * coeff_Um, "#,##0.0"), "-")
                        ' The fraction is shown as a percentage with two decimals, e.g. 0.4567
                        ' becomes 45.67.
                        Case 9 : risultato = IIf(pIstanzaSolare.SiACS, Format(pIstanzaSolare.FrazioneSolare_W(mese) * 100, "#,##0.00"), "-")
                        Case 10 : risultato = IIf(pIstanzaSolare.SiRISC, Format(pIstanzaSolare.FrazioneSolare_H(mese) * 100, "#,##0.00"), "-")
                    End Select
                    gridMensile.Item(mese, col).CellValue = risultato
                    ' The tooltip pairs the summary grid's label from row col - 1 with the month
                    ' name. Monthly column 3 maps to summary row 2, up to column 10 and row 9, so
                    ' the two grids' orders must stay aligned.
                    gridMensile.Item(mese, col).CellTipText = gridRisultati.Item(col - 1, 1).Text & ": " & gridMensile.Item(mese, 1).Text

                Next

            Next


            ' The totals row uses the instance's _TOTALE properties rather than summing the
            ' displayed monthly strings.
            For col As Short = 3 To nColonneMensile
                Select Case col
                    Case 3 : risultato = Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni_TOTALE * coeff_Um, "#,##0.0")
                    Case 4 : risultato = Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni_TOTALE * coeff_Um, "#,##0.0")
                    Case 5 : risultato = IIf(pIstanzaSolare.SiACS, Format(pIstanzaSolare.Q_gn_w_out_TOTALE * 3.6 * coeff_Um, "#,##0.0"), "-")
                    Case 6 : risultato = IIf(pIstanzaSolare.SiRISC, Format(pIstanzaSolare.QH_gn_out_TOTALE * 3.6 * coeff_Um, "#,##0.0"), "-")
                    Case 7 : risultato = IIf(pIstanzaSolare.SiACS, Format(pIstanzaSolare.Q_sol_out_W_TOTALE * 3.6 * coeff_Um, "#,##0.0"), "-")
                    Case 8 : risultato = IIf(pIstanzaSolare.SiRISC, Format(pIstanzaSolare.Q_sol_out_H_TOTALE * 3.6 * coeff_Um, "#,##0.0"), "-")
                    Case 9 : risultato = IIf(pIstanzaSolare.SiACS, Format(pIstanzaSolare.FrazioneSolare_W_TOTALE * 100, "#,##0.00"), "-")
                    Case 10 : risultato = IIf(pIstanzaSolare.SiRISC, Format(pIstanzaSolare.FrazioneSolare_H_TOTALE * 100, "#,##0.00"), "-")
                End Select
                gridMensile.Item(13, col).CellValue = risultato
            Next
        End If
    End Sub
#End Region

#Region " Routines Grid Risultati "

    ''' <summary>
    ''' Builds the summary grid with one labelled row per result and its unit in column 3. Values go
    ''' in column 2, filled by Mostra_RisultatiRiassunto.
    ''' </summary>
    Private Sub Init_GridRiassunto()
        ' On Error Resume Next
        Griglia.initGriglia(gridRisultati, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.PulisciGriglia(gridRisultati)
        Griglia.GrigliaDefaultAlignRight(gridRisultati)

        gridRisultati.ListBoxSelectionMode = SelectionMode.One
        gridRisultati.BackColor = Color.White
        gridRisultati.Properties.BackgroundColor = Color.White
        gridRisultati.EnterKeyBehavior = GridDirectionType.Right
        gridRisultati.BeginUpdate()

        gridRisultati.ColCount = nColonneRisultati

        ' Rows 1–12 carry the results. Header row 0 and column 0 are hidden.
        gridRisultati.RowCount = 12
        gridRisultati.HideCols.Item(0) = True
        gridRisultati.HideRows.Item(0) = True

        gridRisultati.Height = gridRisultati.RowCount * (gridRisultati.DefaultRowHeight + 1)

        gridRisultati.ColStyles(1).Borders.Left = New GridBorder(GridBorderStyle.Standard, Color.Silver)
        gridRisultati.RowStyles(1).Borders.Top = New GridBorder(GridBorderStyle.Standard, Color.Silver)


        gridRisultati.Model.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        gridRisultati.Model.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        gridRisultati.Model.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        For i As Short = 1 To nColonneRisultati
            gridRisultati.Model.ColStyles(i).CellType = "Static"

            gridRisultati.Item(0, i).Font.Bold = True
            gridRisultati.Item(0, i).TextColor = Color.Gray
        Next

        ' With the splitter at 670 from Init_GridMensile this gives 670 - 30 - 130 = 510 pixels.
        gridRisultati.ColWidths(1) = SplitMAIN.SplitterDistance - 30 - 130
        gridRisultati.ColWidths(2) = 80
        gridRisultati.ColWidths(3) = 50

        ' As in the monthly grid, col is the row index. Rows 2–9 here are the labels whose texts
        ' the monthly tooltips reuse.
        Dim col As Integer = 1
        gridRisultati.Item(col, 1).Text = My.Resources.Capacità_nominale_del_serbatoi
        gridRisultati.Item(col, 3).CellValue = "[l]"

        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.E_Irradiazione_solare_sul_pian
        gridRisultati.Item(col, 3).CellValue = "[" & testo_Um & "]"
        col += 1

        gridRisultati.Item(col, 1).Text = My.Resources.E_ostr_Irradiazione_solare_sul
        gridRisultati.Item(col, 3).CellValue = "[" & testo_Um & "]"

        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.Qgn_out_W_Fabbisogno_di_energi
        gridRisultati.Item(col, 3).CellValue = "[" & testo_Um & "]"

        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.Qgn_out_H_Fabbisogno_di_energi
        gridRisultati.Item(col, 3).CellValue = "[" & testo_Um & "]"

        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.Qsol_out_W_Energia_solare_prod
        gridRisultati.Item(col, 3).CellValue = "[" & testo_Um & "]"

        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.Qsol_out_H_Energia_solare_prod
        gridRisultati.Item(col, 3).CellValue = "[" & testo_Um & "]"

        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.fW_Frazione_di_copertura_del_f
        gridRisultati.Item(col, 3).CellValue = "[%]"

        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.fH_Frazione_di_copertura_del_f
        gridRisultati.Item(col, 3).CellValue = "[%]"

        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.N_pannelli
        gridRisultati.Item(col, 3).CellValue = "-"
        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.Area_totale_di_captazione
        gridRisultati.Item(col, 3).CellValue = "[m²]"
        col += 1
        gridRisultati.Item(col, 1).Text = My.Resources.Area_minima_necessaria
        gridRisultati.Item(col, 3).CellValue = "[m²]"

        Dim oddColor As Boolean = True
        ' Shades the odd rows 1, 3, …, 11.
        For r = 1 To gridRisultati.RowCount
            If oddColor Then
                gridRisultati.RowStyles(r).BackColor = Color.WhiteSmoke
            End If
            oddColor = Not oddColor
        Next

        gridRisultati.EndUpdate()
    End Sub

    ''' <summary>
    ''' Writes one value per summary row in the row order set by Init_GridRiassunto.
    ''' </summary>
    Private Sub Mostra_RisultatiRiassunto(ByVal pIstanzaSolare As Archivi.Solare.clSolare)
        ' On Error Resume Next
        Dim col As Integer = 1
        gridRisultati.Item(col, 2).CellValue = Format(pIstanzaSolare.Acc_Vnom, "#,##0.0")

        col += 1
        gridRisultati.Item(col, 2).CellValue = Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni_TOTALE * coeff_Um, "#,##0.0")
        col += 1
        gridRisultati.Item(col, 2).CellValue = Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni_TOTALE * coeff_Um, "#,##0.0")
        col += 1
        ' Only rows 4–9 (energies and fractions) show the demo text. Tank volume, irradiation,
        ' panel count and areas are always shown.
        gridRisultati.Item(col, 2).CellValue = IIf(pDemo, My.Resources.demo, IIf(pIstanzaSolare.SiACS, Format(pIstanzaSolare.Q_gn_w_out_TOTALE * 3.6 * coeff_Um, "#,##0.0"), "-"))
        col += 1
        gridRisultati.Item(col, 2).CellValue = IIf(pDemo, My.Resources.demo, IIf(pIstanzaSolare.SiRISC, Format(pIstanzaSolare.QH_gn_out_TOTALE * 3.6 * coeff_Um, "#,##0.0"), "-"))
        col += 1
        gridRisultati.Item(col, 2).CellValue = IIf(pDemo, My.Resources.demo, IIf(pIstanzaSolare.SiACS, Format(pIstanzaSolare.Q_sol_out_W_TOTALE * 3.6 * coeff_Um, "#,##0.0"), "-"))
        col += 1
        gridRisultati.Item(col, 2).CellValue = IIf(pDemo, My.Resources.demo, IIf(pIstanzaSolare.SiRISC, Format(pIstanzaSolare.Q_sol_out_H_TOTALE * 3.6 * coeff_Um, "#,##0.0"), "-"))
        col += 1
        gridRisultati.Item(col, 2).CellValue = IIf(pDemo, My.Resources.demo, IIf(pIstanzaSolare.SiACS, Format(pIstanzaSolare.FrazioneSolare_W_TOTALE * 100, "#,##0.00"), "-"))
        col += 1
        gridRisultati.Item(col, 2).CellValue = IIf(pDemo, My.Resources.demo, IIf(pIstanzaSolare.SiRISC, Format(pIstanzaSolare.FrazioneSolare_H_TOTALE * 100, "#,##0.00"), "-"))
        col += 1
        gridRisultati.Item(col, 2).CellValue = Format(pIstanzaSolare.numPannelli_TOTALE, "0")

        col += 1
        gridRisultati.Item(col, 2).CellValue = Format(pIstanzaSolare.AreaTotaleCaptazione, "#,##0.00")
        col += 1
        ' Row 12 is shown or hidden on each call, so a later result without the minimum-area
        ' calculation hides it again.
        If pIstanzaSolare.boolCalcolaAreaMinimaNecessaria Then
            gridRisultati.HideRows.Item(col) = False
            ' When no single-panel area comes from the archive (zero), the input or minimum area
            ' is shown. Otherwise the minimum area computed for the archived panel is shown.
            If pIstanzaSolare.AreaSingoloPannello_DaARCHIVIO = 0 Then
                ' la normativa si riferisce all'area delle semplici piastre esposte al sole a contato diretto con il fluido 
                gridRisultati.Item(col, 2).CellValue = Format(pIstanzaSolare.AreaINPUT_o_MinimaNecessaria, "#,##0.00")
            Else
                gridRisultati.Item(col, 2).CellValue = Format(pIstanzaSolare.AreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO, "#,##0.00")
            End If
        Else
            gridRisultati.HideRows.Item(col) = True
        End If


    End Sub

#End Region

#Region " Routines Grafici "

    ''' <summary>
    ''' Exports both charts with the same 600 × 400 size and the same options.
    ''' </summary>
    Public Sub Salva_Grafici()
        ' On Error Resume Next
        ChartACS.EsportaPhantom(600, 400, 1, 0, "", False, False)
        ChartRISC.EsportaPhantom(600, 400, 1, 0, "", False, False)
    End Sub
    ''' <summary>
    ''' Clears both charts before resizing the rows, so a chart whose flag is now off does not keep
    ''' old data.
    ''' </summary>
    Private Sub Mostra_Grafici(ByVal pIstanzaSolare As Archivi.Solare.clSolare)
        ' On Error Resume Next
        ChartACS.SvuotaGrafico()
        ChartRISC.SvuotaGrafico()

        ' Both flags give the two rows equal heights. A single flag gives its row 100 and the
        ' other 0. With neither flag both rows become 0 and no chart is drawn.
        If pIstanzaSolare.SiACS And pIstanzaSolare.SiRISC Then
            tblGrafici.RowStyles(0).Height = 50
            tblGrafici.RowStyles(1).Height = 50

        Else
            tblGrafici.RowStyles(0).Height = IIf(pIstanzaSolare.SiACS, 100, 0)
            tblGrafici.RowStyles(1).Height = IIf(pIstanzaSolare.SiRISC, 100, 0)

        End If

        If pIstanzaSolare.SiACS Then Mostra_Grafico(pIstanzaSolare, True)
        If pIstanzaSolare.SiRISC Then Mostra_Grafico(pIstanzaSolare, False)

    End Sub
    ''' <summary>
    ''' Builds one column chart comparing produced and required energy for each month plus a mean
    ''' bar. acs selects the Q_sol_out_W/Q_gn_w_out pair and ChartACS; otherwise the _H pair and
    ''' ChartRISC are used.
    ''' </summary>
    Private Sub Mostra_Grafico(ByVal pIstanzaSolare As Archivi.Solare.clSolare, acs As Boolean)

        ' On Error Resume Next
        Dim titolo As String = String.Empty
        Dim xLabel As String = String.Empty
        Dim yLabel As String = Me.testo_Um
        If acs Then
            ' The resource text is completed with the unit and a closing bracket.
            titolo = My.Resources.Producibilità_impianto_per_ACS + testo_Um + "]"
        Else
            titolo = My.Resources.Producibilità_impianto_per_ris + testo_Um + "]"
        End If


        ' Thirteen labels: indexes 0–11 for the abbreviated month names and 12 for "Media".
        Dim xData(12) As String
        Dim yData As New Dictionary(Of String, List(Of Double))
        yData.Add(My.Resources.Energia_prodotta, New List(Of Double))
        yData.Add(My.Resources.Energia_richiesta, New List(Of Double))

        Dim prodottaMedia As Double
        Dim richiestaMedia As Double

        For mese = 1 To 12
            xData(mese - 1) = MonthName(mese, True)

            If acs Then
                ' Bar values are rounded to one decimal via Format before being stored, while the
                ' running sums below use the unrounded products.
                yData.Item(My.Resources.Energia_prodotta).Add(Format(pIstanzaSolare.Q_sol_out_W(mese) * 3.6 * coeff_Um, "#,##0.0"))
                yData.Item(My.Resources.Energia_richiesta).Add(Format(pIstanzaSolare.Q_gn_w_out(mese) * 3.6 * coeff_Um, "#,##0.0"))
                prodottaMedia += pIstanzaSolare.Q_sol_out_W(mese) * 3.6 * coeff_Um
                richiestaMedia += pIstanzaSolare.Q_gn_w_out(mese) * 3.6 * coeff_Um
            Else
                yData.Item(My.Resources.Energia_prodotta).Add(Format(pIstanzaSolare.Q_sol_out_H(mese) * 3.6 * coeff_Um, "#,##0.0"))
                yData.Item(My.Resources.Energia_richiesta).Add(Format(pIstanzaSolare.QH_gn_out(mese) * 3.6 * coeff_Um, "#,##0.0"))
                prodottaMedia += pIstanzaSolare.Q_sol_out_H(mese) * 3.6 * coeff_Um
                richiestaMedia += pIstanzaSolare.QH_gn_out(mese) * 3.6 * coeff_Um
            End If

        Next

        ' The mean is over the twelve months regardless of their days: monthly values summing to
        ' 1200 give a bar of 100.0.
        prodottaMedia /= 12
        richiestaMedia /= 12

        xData(12) = "Media"
        yData.Item(My.Resources.Energia_prodotta).Add(Format(prodottaMedia, "#,##0.0"))
        yData.Item(My.Resources.Energia_richiesta).Add(Format(richiestaMedia, "#,##0.0"))

        Dim colors As New Dictionary(Of String, String)
        ' The colour strings include single quotes and are keyed by the same series names as
        ' yData.
        colors.Add(My.Resources.Energia_prodotta, "'#69A669'")
        colors.Add(My.Resources.Energia_richiesta, "'#AA4E4E'")

        If acs Then
            ' The series must be set before CaricaGrafico loads the chart.
            ChartACS.SetGrafico_ColumnMulti(titolo, xLabel, yLabel, xData, yData, colors)
            ChartACS.CaricaGrafico(False, "", 0)
        Else
            ChartRISC.SetGrafico_ColumnMulti(titolo, xLabel, yLabel, xData, yData, colors)
            ChartRISC.CaricaGrafico(False, "", 0)
        End If

        yData.Clear()
        yData = Nothing
        colors.Clear()
        colors = Nothing
    End Sub


#End Region

#End Region


#Region " Eventi Grid "
    ''' <summary>
    ''' Marks any key that Griglia.IsKeyPermesso rejects as handled, so the grid ignores it.
    ''' </summary>
    Private Sub grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridMensile.KeyDown, gridRisultati.KeyDown
        ' On Error Resume Next
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' Reloads a chart after a resize only while it is visible.
    ''' </summary>
    Private Sub Chart_Resize(sender As Object, e As EventArgs) Handles ChartACS.Resize, ChartRISC.Resize
        ' On Error Resume Next
        If DirectCast(sender, Control).Visible Then DirectCast(sender, Strumenti.Chart.ctrChartJS).CaricaGrafico(False, "", 0)
    End Sub

#End Region

End Class
End Namespace
