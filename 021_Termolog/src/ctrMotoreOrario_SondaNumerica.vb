' Shows an hourly grid of one probe's results from the hourly calculation engine, for the date
' range dateStart to dateEnd, and lets the user jump to a day, print, export or open a legend.
' InitSonde builds the 16 grid columns and their headers once, at construction. MostraSonda first
' calls MostraSondaDatiZona, which sizes the rows and fills the step, day, hour and
' air-temperature columns from the engine's climate and output_t arrays. MostraSonda then writes
' the probe values from column 5 onward. Every grid row maps to an hourly step index counted from
' the engine's first climate record, as gotoChart computes it.
Imports DevComponents.DotNetBar
Imports RensaTra
Imports RensaTra.Legenda
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Public Class ctrMotoreOrario_SondaNumerica

#Region "Property"


    ''' <summary>
    ''' Restituisce o imposta il Motore di calcolo orario 
    ''' </summary>
    ''' <value>Oggetto clEN_ISO_DIS_52016 </value>
    ''' <returns>Restituisce l'oggetto motore orario impostato</returns>
    ''' <remarks>
    ''' <example>Imposta il motore di calcolo 
    ''' <code>Me.MotoreOrario = Motore 'Motore è una variabile locale di tipo clEN_ISO_DIS_52016</code>
    ''' </example>
    ''' <history>
    ''' 13-05-2011  CREATO
    ''' </history>
    ''' </remarks>
    Public WithEvents MotoreOrario As clEN_ISO_DIS_52016

    ''' <summary>
    ''' Legend window, created on demand by the legend button and reused while it stays visible.
    ''' </summary>
    Dim frmLegendaSonde As frmLegenda
    ''' <summary>
    ''' Header/tooltip pairs collected by InitSonde and shown by the legend window.
    ''' </summary>
    Dim legendaSonde As New RensaTra.Legenda.Legenda
    ''' <summary>
    ''' First and last day of the shown range, converted to hourly steps by gotoChart; the defaults
    ''' cover the whole of 2010.
    ''' </summary>
    Public Property dateStart As Date = New Date(2010, 1, 1)
    Public Property dateEnd As Date = New Date(2010, 12, 31)
    ''' <summary>
    ''' Used only to build the export file name.
    ''' </summary>
    Public Property nomeSonda As String

#End Region

#Region "Enum"
    ''' <summary>
    ''' Grid column indices, 1-based because column 0 is hidden; the highest value must match
    ''' nColonneTotali_Sonde.
    ''' </summary>
    Private Enum E_COL_SONDE
        Passo = 1
        Data = 2
        ora = 3
        Teta_air = 4
        Teta_nodoEst = 5
        Teta_rad = 6
        Teta_int = 7
        Fi_sol_zi = 8
        ExtraFlusso = 9

        IsolDir = 10
        IsolDiff = 11
        Hksol = 12
        Wksol = 13
        Fsh = 14
        FW_orario = 15
        DTS = 16

    End Enum

#End Region

#Region "Costanti"
    Private Const nColonneTotali_Sonde = 16

#End Region

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initform()
    End Sub

#Region "Metodi riferiti ai tab dati e impianti"
    ''' <summary>
    ''' The date picker shows only day and month, so refreshTabSonde takes the year from dateStart.
    ''' </summary>
    Private Sub initform()
        DatePickSonda.Format = DateTimePickerFormat.Custom
        DatePickSonda.CustomFormat = "dd MMMM"
        DatePickSonda.Calendar.NascondiAnno = True
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelStruttura, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelRisultatiSonda, True, False, True)
        Call InitSonde()
    End Sub

    ''' <summary>
    ''' Errors are skipped, so a failing grid call leaves the rest of the setup running.
    ''' </summary>
    Private Sub InitSonde()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(gridSonda, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(gridSonda)
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridSonda)
        ' Hides the row-header column, so data columns start at 1.
        gridSonda.HideCols(0) = True
        gridSonda.BeginUpdate()
        gridSonda.ColCount = nColonneTotali_Sonde
        gridSonda.RowCount = 0
        ' Every column defaults to a static Double cell with two decimals and a width of 60; the
        ' cases below override the format and width, and the Data column alone becomes a String.
        For i = 1 To gridSonda.ColCount
            gridSonda.ColStyles(i).CellType = "Static"
            gridSonda.ColStyles(i).CellValueType = GetType(Double)
            Select Case i
                Case E_COL_SONDE.Data
                    gridSonda.ColStyles(i).CellValueType = GetType(String)
                    gridSonda.ColWidths(i) = 45
                Case E_COL_SONDE.Passo, E_COL_SONDE.Fsh
                    gridSonda.ColStyles(i).Format = "#,##0"
                    gridSonda.ColWidths(i) = 45
                Case E_COL_SONDE.ora
                    gridSonda.ColStyles(i).Format = "#,##0"
                    gridSonda.ColWidths(i) = 30
                Case E_COL_SONDE.ExtraFlusso, E_COL_SONDE.Hksol, E_COL_SONDE.Wksol
                    gridSonda.ColStyles(i).Format = "#,##0.00"
                    gridSonda.ColWidths(i) = 50
                Case Else
                    gridSonda.ColStyles(i).Format = "#,##0.00"
                    gridSonda.ColWidths(i) = 60
            End Select

        Next


        ' The shading-detail columns are shown only when Strumenti.Programma.isLogical is true.
        gridSonda.HideCols(E_COL_SONDE.Hksol) = Not Strumenti.Programma.isLogical
        gridSonda.HideCols(E_COL_SONDE.Wksol) = Not Strumenti.Programma.isLogical
        gridSonda.HideCols(E_COL_SONDE.FW_orario) = Not Strumenti.Programma.isLogical
        gridSonda.HideCols(E_COL_SONDE.DTS) = Not Strumenti.Programma.isLogical

        legendaSonde.Clear()
        ' Double height because each header has a symbol line and a unit line joined by vbNewLine.
        gridSonda.RowHeights.SetSize(0, gridSonda.DefaultRowHeight * 2)
        gridSonda(0, E_COL_SONDE.Passo).Text = Archivi.My.Resources.Resources.passo0
        gridSonda(0, E_COL_SONDE.Data).Text = Archivi.My.Resources.Resources.giorno
        gridSonda(0, E_COL_SONDE.ora).Text = Archivi.My.Resources.Resources.N_ora


        ' Each header gets a short symbol as text and a description as tooltip, and the pair is
        ' added to the legend.
        gridSonda(0, E_COL_SONDE.Teta_air).Text = "θ,ext,air" & vbNewLine & "[°C]"
        gridSonda(0, E_COL_SONDE.Teta_air).CellTipText = Archivi.My.Resources.Resources.Temperatura_dell_aria_esterna0
        legendaSonde.Add(gridSonda(0, E_COL_SONDE.Teta_air).Text, gridSonda(0, 4).CellTipText)

        gridSonda(0, E_COL_SONDE.Teta_nodoEst).Text = "θ,ext,sur" & vbNewLine & "[°C]"
        gridSonda(0, E_COL_SONDE.Teta_nodoEst).CellTipText = "Temperatura della superficie esterna"
        legendaSonde.Add(gridSonda(0, E_COL_SONDE.Teta_nodoEst).Text, gridSonda(0, 5).CellTipText)

        gridSonda(0, E_COL_SONDE.Teta_rad).Text = "θ,int,rmn" & vbNewLine & "[°C]"
        gridSonda(0, E_COL_SONDE.Teta_rad).CellTipText = "Temperatura interna media radiante"
        legendaSonde.Add(gridSonda(0, E_COL_SONDE.Teta_rad).Text, gridSonda(0, 6).CellTipText)



        gridSonda(0, E_COL_SONDE.Teta_int).Text = "θ,int,a" & vbNewLine & "[°C]"
        gridSonda(0, E_COL_SONDE.Teta_int).CellTipText = Archivi.My.Resources.Resources.Temperatura_dell_aria_interna
        legendaSonde.Add(gridSonda(0, E_COL_SONDE.Teta_int).Text, gridSonda(0, 7).CellTipText)

        gridSonda(0, 8).Text = "Φ,sol" & vbNewLine & "[W]"
        gridSonda(0, 8).CellTipText = "Apporto solare entrante"
        legendaSonde.Add(gridSonda(0, 8).Text, gridSonda(0, 8).CellTipText)


        gridSonda(0, E_COL_SONDE.ExtraFlusso).Text = "Φsky" & vbNewLine & "[W]"
        gridSonda(0, E_COL_SONDE.ExtraFlusso).CellTipText = "Extraflusso termico verso la volta celeste"
        legendaSonde.Add(gridSonda(0, E_COL_SONDE.ExtraFlusso).Text, gridSonda(0, E_COL_SONDE.ExtraFlusso).CellTipText)

        gridSonda(0, E_COL_SONDE.IsolDir).Text = "I,sol,dir" & vbNewLine & "[W/m²]"
        gridSonda(0, E_COL_SONDE.IsolDir).CellTipText = "Irradiazione diretta schermata"
        legendaSonde.Add(gridSonda(0, E_COL_SONDE.IsolDir).Text, gridSonda(0, E_COL_SONDE.IsolDir).CellTipText)

        gridSonda(0, E_COL_SONDE.IsolDiff).Text = "I,sol,diff" & vbNewLine & "[W/m²]"
        gridSonda(0, E_COL_SONDE.IsolDiff).CellTipText = "Irradiazione diffusa"
        legendaSonde.Add(gridSonda(0, E_COL_SONDE.IsolDiff).Text, gridSonda(0, E_COL_SONDE.IsolDiff).CellTipText)

        gridSonda(0, E_COL_SONDE.Hksol).Text = "hk,sun" & vbNewLine & "[m]"
        gridSonda(0, E_COL_SONDE.Hksol).CellTipText = "Altezza della superficie non ombreggiata"
        If Strumenti.Programma.isLogical Then
            legendaSonde.Add(gridSonda(0, E_COL_SONDE.Hksol).Text, gridSonda(0, E_COL_SONDE.Hksol).CellTipText)
        End If


        gridSonda(0, E_COL_SONDE.Wksol).Text = "wk,sun" & vbNewLine & "[m]"
        gridSonda(0, E_COL_SONDE.Wksol).CellTipText = "Larghezza della superficie non ombreggiata"
        If Strumenti.Programma.isLogical Then
            legendaSonde.Add(gridSonda(0, E_COL_SONDE.Wksol).Text, gridSonda(0, E_COL_SONDE.Wksol).CellTipText)
        End If

        gridSonda(0, E_COL_SONDE.Fsh).Text = "Fsh,dir" & vbNewLine & "[%]"
        gridSonda(0, E_COL_SONDE.Fsh).CellTipText = "Fattore di ombreggiamento"
        If Strumenti.Programma.isLogical Then
            legendaSonde.Add(gridSonda(0, E_COL_SONDE.FW_orario).Text, gridSonda(0, E_COL_SONDE.FW_orario).CellTipText)
        End If

        gridSonda(0, E_COL_SONDE.FW_orario).Text = "Fw orario"
        gridSonda(0, E_COL_SONDE.FW_orario).CellTipText = "Fw orario"
        If Strumenti.Programma.isLogical Then
            legendaSonde.Add(gridSonda(0, E_COL_SONDE.DTS).Text, gridSonda(0, E_COL_SONDE.DTS).CellTipText)
        End If

        gridSonda(0, E_COL_SONDE.DTS).Text = "dTSky"
        gridSonda(0, E_COL_SONDE.DTS).CellTipText = "delta teta sky"

        legendaSonde.Add(gridSonda(0, E_COL_SONDE.Fsh).Text, gridSonda(0, E_COL_SONDE.Fsh).CellTipText)

        gridSonda.EndUpdate()

    End Sub

    ''' <summary>
    ''' Scrolls the grid so the first hour of the picked day is the top row; row r holds step
    ''' passi_beg + r - 1.
    ''' </summary>
    Public Sub refreshTabSonde()
        On Error Resume Next
        ' The year comes from dateStart because the picker hides it.
        Dim data As Date = New Date(dateStart.Year, DatePickSonda.Value.Month, DatePickSonda.Value.Day)
        ' Example: with climate data starting on 1 January and dateStart = 1 January, picking 1
        ' February gives 744 - 0 + 1 = 745, the row of step 744, which is midnight of 1 February.
        Dim passo As Integer = gotoChart(data, False) - gotoChart(dateStart, False) + 1
        gridSonda.TopRowIndex = passo
    End Sub

    ''' <summary>
    ''' Mostra solo i dati dei primi due campi della sonda numerica
    ''' </summary>
    Public Sub MostraSondaDatiZona()
        ' Empties the grid first, so when there is no output or no probe the grid stays empty.
        On Error Resume Next
        gridSonda.RowCount = 0
        If MotoreOrario.output_t Is Nothing OrElse MotoreOrario.output_t.Length = 0 OrElse MotoreOrario.Sonde.Count = 0 Then
            Exit Sub
        End If
        ' The start is the first hour of dateStart; the end is the last hour of dateEnd (day
        ' offset × 24 + 23).
        Dim passi_beg As Integer = gotoChart(dateStart, False)
        Dim passi_end As Integer = gotoChart(dateEnd, True)


        ' Example: dateStart 1 Jan and dateEnd 31 Dec with climate data from 1 Jan give 0 and
        ' 364×24+23 = 8759, so 8759 rows for steps 0 to 8758.
        gridSonda.RowCount = passi_end - passi_beg
        Dim thinBorder As New GridBorder(GridBorderStyle.Dotted, Color.Silver, GridBorderWeight.Thin)
        Dim thickBorder As New GridBorder(GridBorderStyle.Dotted, Color.Gray, GridBorderWeight.Medium)
        gridSonda(0, 1).Borders.Left = thinBorder
        ' Values are buffered in a 0-based array and written with a single PopulateValues call;
        ' array column c lands in grid column c+1.
        Dim testo(gridSonda.RowCount - 1, gridSonda.ColCount - 1) As Object
        Dim passi As Integer = 1

        For passo = passi_beg To passi_end - 1
            gridSonda(passi, 1).Borders.Left = thinBorder

            ' Gray background on the columns that only MostraSonda fills.
            gridSonda(passi, E_COL_SONDE.Teta_nodoEst).BackColor = Color.LightGray
            gridSonda(passi, E_COL_SONDE.Teta_rad).BackColor = Color.LightGray


            gridSonda(passi, E_COL_SONDE.IsolDir).BackColor = Color.LightGray
            gridSonda(passi, E_COL_SONDE.IsolDiff).BackColor = Color.LightGray

            ' Step number relative to dateStart, starting at 1.
            testo(passi - 1, 0) = passo - passi_beg + 1

            With MotoreOrario.climate(passo)
                '--------------------
                If .hour = 1 Then
                    ' Hour 1 opens a new day, so a thin line separates the days.
                    gridSonda.RowStyles(passi).Borders.Top = thinBorder
                End If

                ' The bound check keeps the lookahead at passo + 1 inside the climate array.
                If passo < MotoreOrario.climate.Length - 1 Then
                    If Not (.month = MotoreOrario.climate(passo + 1).month) Then
                        'linea piú spessa a cambio mese
                        gridSonda.RowStyles(passi + 1).Borders.Top = thickBorder
                        ' The next row is the first hour of a new month, so it gets a thicker
                        ' border and a silver background.
                        gridSonda.RowStyles(passi + 1).BackColor = Color.Silver
                    End If
                End If


                '---------------------
                gridSonda.RowStyles(passi).CellTipText = CreaTooltip(testo(passi - 1, 0), .Data)
                ' Keeps the first five characters of the short date, e.g. the day and month in a
                ' dd/MM/yyyy format.
                testo(passi - 1, 1) = .Data.ToShortDateString().Substring(0, 5)
                testo(passi - 1, 3) = .tetae_air
            End With

            '-------
            'output_t---------------------------------
            With MotoreOrario.output_t(passo)
                ' A day_week value above 5 marks a non-working day, which gets a light background.
                If .day_week > 5 Then
                    'giorno festivo
                    gridSonda.RowStyles(passi).BackColor = Color.WhiteSmoke
                End If

                ' The hour column shows hours_week from the output, not the climate hour.
                testo(passi - 1, 2) = .hours_week
                testo(passi - 1, 6) = .tetaint_a

            End With


            gridSonda(passi, E_COL_SONDE.Passo).Borders.Left = thickBorder
            passi += 1
        Next
        gridSonda.PopulateValues(GridRangeInfo.Cells(1, 1, gridSonda.RowCount, gridSonda.ColCount), testo)

    End Sub

    ''' <summary>
    ''' Mostra la sonda numerica relativa ad un idSonda di struttura
    ''' </summary>
    ''' <param name="idSonda">ID della sonda da mostrate</param>
    Public Sub MostraSonda(ByVal idSonda As Integer)
        On Error Resume Next
        If MotoreOrario.output_t Is Nothing OrElse MotoreOrario.output_t.Length = 0 Then
            Return
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Loads the structure panel with the structure that has the same index as the probe.
        CtrMotoreOrario_DatiStruttura1.New_Load(MotoreOrario.structures(idSonda))

        Dim sonda As clEN_ISO_DIS_52016_Probes = MotoreOrario.Sonde.Item(idSonda)
        Dim passi_beg As Integer = gotoChart(dateStart, False)
        Dim passi_end As Integer = gotoChart(dateEnd, True)

        ' BeginUpdate covers both the row rebuild in MostraSondaDatiZona and the probe fill below,
        ' so the grid redraws once at EndUpdate.
        gridSonda.BeginUpdate()
        MostraSondaDatiZona()


        ' Array columns 0 to 11 map to grid columns 5 to 16 (Teta_nodoEst to DTS), in enum order.
        Dim valori(gridSonda.RowCount - 1, 12) As Double

        Dim passi As Integer = 1

        For passo = passi_beg To passi_end - 1

            ' Uses the same step index as the climate and output_t arrays, so rows line up with
            ' those filled by MostraSondaDatiZona.
            With sonda.GetPasso(passo)

                valori(passi - 1, 0) = .Teta_nodoEst
                valori(passi - 1, 1) = .T_int_r_mn
                ' Column 7 is rewritten here with the same output_t value that MostraSondaDatiZona
                ' put there.
                valori(passi - 1, 2) = MotoreOrario.output_t(passo).tetaint_a
                valori(passi - 1, 3) = .Fi_sol_zi

                valori(passi - 1, 4) = .extraF
                valori(passi - 1, 5) = .IsoleliDir
                valori(passi - 1, 6) = .IsoleliDiff

                valori(passi - 1, 7) = .Hksol
                valori(passi - 1, 8) = .Wksol

                '-----------------------------------------------------------
                valori(passi - 1, 9) = .Fsh * 100.0
                valori(passi - 1, 10) = .Fw_orario
                valori(passi - 1, 11) = .delta_teta_sky
            End With

            passi += 1
        Next

        ' Writes from column 5, leaving the step, day, hour and air-temperature columns from
        ' MostraSondaDatiZona in place.
        gridSonda.PopulateValues(GridRangeInfo.Cells(1, 5, gridSonda.RowCount, gridSonda.ColCount), valori)

        gridSonda.EndUpdate()
        gridSonda.Refresh()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Returns hours from midnight of the first climate record to midnight of the given day, plus
    ''' 23 when fineGiorno is true. Example: 3 January with data from 1 January gives 48, or 71 for
    ''' the day's end.
    ''' </summary>
    Private Function gotoChart(ByVal data As Date, ByVal fineGiorno As Boolean) As Integer
        On Error Resume Next
        Dim meno As New Date(Me.MotoreOrario.climate(0).year, Me.MotoreOrario.climate(0).month, Me.MotoreOrario.climate(0).monthday)
        ' Drops the time of day, so only whole days count.
        data = data.Date
        Dim passi As Integer = DateDiff(DateInterval.Day, meno, data)
        passi = passi * 24
        If fineGiorno Then
            passi += 23
        End If
        Return passi
    End Function

    ''' <summary>
    ''' Row tooltip: the 1-based step number and the long date of that step.
    ''' </summary>
    Private Function CreaTooltip(ByVal passo As Integer, ByVal data As Date) As String
        On Error Resume Next
        Return String.Format("Passo {0}: {1}", passo, data.ToLongDateString)
    End Function

    Private Sub Esporta()
        ' The file goes in the projects folder, named after the probe.
        Dim file As String = IO.Path.Combine(Strumenti.Programma.Folder_Progetti, "Risultati sonda " & nomeSonda & ".xls")
        Strumenti.Griglia.EsportaXLS(Me.gridSonda, file, False, True, Syncfusion.GridExcelConverter.ConverterOptions.ColumnHeaders Or Syncfusion.GridExcelConverter.ConverterOptions.Visible)
    End Sub

    Private Sub DatePickSonda_ValueChanged(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles DatePickSonda.ValueChanged
        refreshTabSonde()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        On Error Resume Next
        ' Opens a new legend only when none exists or the last one was closed or hidden, so
        ' repeated clicks do not stack windows.
        If frmLegendaSonde Is Nothing OrElse Not frmLegendaSonde.Visible Then
            Me.Cursor = Cursors.WaitCursor
            frmLegendaSonde = New frmLegenda(legendaSonde)
            frmLegendaSonde.Show()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnStampa_Calcolo_Click(sender As Object, e As EventArgs) Handles btnStampa_Calcolo.Click
        Strumenti.Griglia.Stampa(Me.gridSonda)
    End Sub

    Private Sub btnEsporta_Calcolo_Click(sender As Object, e As EventArgs) Handles btnEsporta_Calcolo.Click
        Esporta()
    End Sub

#End Region

End Class
