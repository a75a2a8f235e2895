' Records periodic fuel or energy meter readings in a grid, derives durations, degree days and
' daily averages from them, and plots them as average daily power against outdoor mean
' temperature, next to design lines fitted to monthly results loaded through
' clSalvataggio_Involucro_2013. The constructor's flag picks one of two data sources: the
' diagnosis set through Diagnosi, or the global building's Consumi. Every load, save,
' recalculation and print step branches on that flag. The caller constructs the control, sets
' Diagnosi when needed and then calls New_Load, which clears pEsci so the grid, checkbox and fuel
' handlers start reacting. Edits flow through Calcola, Registra writes the grid back into the
' consumption collection, Grafici rebuilds the chart, and ChartAreaPaint draws labels over it;
' Stampa fills a document template with the same data and the saved chart image.
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Drawing
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.DIAGNOSI
Imports System.IO

Public Class ctrFirma
    ''' <summary>
    ''' pEsci starts True and is cleared only at the end of New_Load. The edit, checkbox and fuel
    ''' handlers return at once while it is True, so filling the grid and the combos during
    ''' construction and loading does not trigger recalculation or overwrite the stored conversion
    ''' factor.
    ''' </summary>
    Private Property pEsci As Boolean = True
    ''' <summary>
    ''' Guards the RegisterCellModel call in initForm, so the custom cell type is registered on the
    ''' grid only once per instance even though initForm runs both from the constructor and from
    ''' New_Load.
    ''' </summary>
    Private Property registratoModel As Boolean
    Private fonto As New System.Drawing.Font("segoe ui", 10, FontStyle.Italic)
    ''' <summary>
    ''' The six label coordinates below are chart data values, not pixels. plottaPot and Grafici
    ''' store them, and ChartControl1_ChartAreaPaint converts them to screen points to draw the
    ''' boxed labels for the reference-temperature point and for the heating line's zero crossing.
    ''' </summary>
    Private Property pLabelPotenzaX As Double
    Private Property pLabelPotenzaY As Double
    Private Property pLabelTRifX As Double
    Private Property pLabelTRifY As Double
    Private Property pLabelHX_X As Double
    Private Property pLabelHX_Y As Double
    ''' <summary>
    ''' Assigned only in New_Load; ImportaDaBollette and Stampa read it, so they depend on New_Load
    ''' having run first.
    ''' </summary>
    Private Property pProgettoCorrente As clProgetto
    Private Property pEdificio As Archivi.Edificio.Edificio
    Private Property pFolderTemp As String
    Private Property pDiagnosi As clDiagnosi
    ''' <summary>
    ''' Set together in the constructor as exact opposites. With chiamatoDaCalcolo True only the
    ''' chart is shown, Grafici empties the grid, and data is read from ClGlobal.edificio.Consumi;
    ''' otherwise readings are edited and stored in pDiagnosi.Consumi.
    ''' </summary>
    Private Property chiamatoDaCalcolo As Boolean = False
    Private Property chiamatoDaDiagnosi As Boolean = False
    Const scartoTemp As Single = 1.0!
    ''' <summary>
    ''' In diagnosis mode this supplies the consumption collection, the bills and the address
    ''' fields. It must be set before New_Load, because initForm stops building the grid while it is
    ''' Nothing.
    ''' </summary>
    Public Property Diagnosi() As clDiagnosi
        Get
            Return pDiagnosi
        End Get
        Set(ByVal value As clDiagnosi)
            pDiagnosi = value
        End Set
    End Property
    ''' <summary>
    ''' Row 0 is the header, so RowCount counts only data rows; btnNuova_Firma uses this to decide
    ''' whether to ask before clearing.
    ''' </summary>
    Public ReadOnly Property HoLetture As Boolean
        Get
            Return gridLetture.RowCount > 0
        End Get
    End Property

    ''' <summary>
    ''' The flag defaults to True, so a parameterless construction reads and writes the diagnosis;
    ''' passing False switches every branch to ClGlobal.edificio.Consumi and to the chart-only
    ''' layout. An empty clConsumi is created on the global building when none exists, so header and
    ''' conversion code can read UMConsumo and FattoreDiConversione without a null reference.
    ''' </summary>
    Public Sub New(Optional ByVal chiamatoDaDiagnosi As Boolean = True)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.chiamatoDaDiagnosi = chiamatoDaDiagnosi
        Me.chiamatoDaCalcolo = Not chiamatoDaDiagnosi
        ToolStrip_Firma.Renderer = New MyRendererToolbarPiattaSenzaRiquadro()
        If ClGlobal.edificio.Consumi Is Nothing Then
            ClGlobal.edificio.Consumi = New clConsumi
        End If
        initForm()
        inizializzaCombo()
    End Sub

    ''' <summary>
    ''' Builds the grid layout: headers, tooltips, cell types, formats and defaults for the eleven
    ''' columns, then initGrid's styling and the chart's base settings. It runs twice, from the
    ''' constructor and from New_Load. In diagnosis mode the first run stops after sistemaControlli
    ''' because pDiagnosi is not set yet, and the second run does the full setup. On Error Resume
    ''' Next lets a failing step be skipped without abandoning the rest.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        btnStampa_Firma.Visible = False
        cmbCosa.SelectedIndex = 0
        Me.btnNuova_Firma.Image = Archivi.My.Resources.Resources.nuovo_
        Me.btnAggiungi_Firma.Image = Archivi.My.Resources.Resources.aggiungi_16
        Me.btnDuplica_Firma.Image = Archivi.My.Resources.Resources.duplica_16
        Me.btnElimina_Firma.Image = Archivi.My.Resources.Resources.elimina_16
        Me.btnImporta_Firma.Image = Archivi.My.Resources.Resources.importa_16

        sistemaControlli()

        ' The column 5 and 9 headers below read pDiagnosi.Consumi.UMConsumo, so without a
        ' diagnosis the grid setup is deferred until New_Load calls initForm again.
        If chiamatoDaDiagnosi AndAlso pDiagnosi Is Nothing Then Exit Sub
        gridLetture.RowCount = 0
        Griglia.initGriglia(gridLetture, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        If Not registratoModel Then
            RegisterCellModel.GridCellType(gridLetture, CType(2, CustomCellTypes))
            registratoModel = True
        End If
        ' Column layout shared by every method here: 1 start date, 2 end date, 3 duration in days,
        ' 4 degree days, 5 consumption in the fuel's unit, 6 energy, 7 mean temperature, 8 daily
        ' on-hours, 9 mean daily consumption, 10 mean daily power, 11 notes. Data rows run from 1
        ' to RowCount.
        gridLetture.ColCount = 11
        gridLetture.RowCount = 0
        ' The header row is doubled in height because most headers are two lines joined by vbCrLf:
        ' the label on the first line and its unit on the second.
        gridLetture.RowHeights(0) = gridLetture.DefaultRowHeight * 2
        gridLetture(0, 1).Text = My.Resources.Data_inizio
        gridLetture(0, 2).Text = My.Resources.Data_fine
        gridLetture(0, 3).Text = My.Resources.Durata & vbCrLf & My.Resources._giorni
        gridLetture(0, 4).Text = My.Resources.Gradi_giorno & vbCrLf & My.Resources._GG
        ' The consumption unit comes from the collection this mode uses. initGrid later rewrites
        ' the headers of columns 5 and 6, this time with both units.
        If chiamatoDaDiagnosi Then
            gridLetture(0, 5).Text = My.Resources.Consumo0 & vbCrLf & "[" & pDiagnosi.Consumi.UMConsumo & "]"
        Else
            gridLetture(0, 5).Text = My.Resources.Consumo0 & vbCrLf & "[" & ClGlobal.edificio.Consumi.UMConsumo & "]"
        End If
        gridLetture(0, 6).Text = My.Resources.Energia_kWh
        gridLetture(0, 7).Text = My.Resources.T_media & vbCrLf & "[°C]"
        gridLetture(0, 8).Text = My.Resources.h_acc & vbCrLf & "[h]"
        If chiamatoDaDiagnosi Then
            gridLetture(0, 9).Text = My.Resources.Consumo_medio_g & vbCrLf & "[" & pDiagnosi.Consumi.UMConsumo & My.Resources._G
        Else
            gridLetture(0, 9).Text = My.Resources.Consumo_medio_g & vbCrLf & "[" & ClGlobal.edificio.Consumi.UMConsumo & My.Resources._G
        End If
        gridLetture(0, 10).Text = My.Resources.Pot_media_g & vbCrLf & My.Resources._kWh_G
        gridLetture(0, 11).Text = "Note"

        gridLetture.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        gridLetture.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
        gridLetture.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center
        gridLetture.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Center
        gridLetture.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Center
        gridLetture.ColStyles(6).HorizontalAlignment = GridHorizontalAlignment.Center
        gridLetture.ColStyles(7).HorizontalAlignment = GridHorizontalAlignment.Center
        gridLetture.ColStyles(8).HorizontalAlignment = GridHorizontalAlignment.Center
        gridLetture.ColStyles(9).HorizontalAlignment = GridHorizontalAlignment.Center
        gridLetture.ColStyles(10).HorizontalAlignment = GridHorizontalAlignment.Center

        gridLetture(0, 1).CellTipText = My.Resources.Inizio_periodo_di_rilevazione
        gridLetture(0, 2).CellTipText = My.Resources.Fine_periodo_di_rilevazione
        gridLetture(0, 3).CellTipText = My.Resources.Durata_in_giorni_del_periodo_d
        gridLetture(0, 4).CellTipText = My.Resources.Gradi_giorno_nel_periodo_consi
        gridLetture(0, 5).CellTipText = My.Resources.Quantità_di_combustibile_utili
        gridLetture(0, 6).CellTipText = My.Resources.Energia_utilizzata
        gridLetture(0, 7).CellTipText = My.Resources.Temperatura_media_giornaliera_
        gridLetture(0, 8).CellTipText = My.Resources.Ore_di_accensione_giornaliere
        gridLetture(0, 9).CellTipText = My.Resources.Consumo_medio_giornaliero
        gridLetture(0, 10).CellTipText = My.Resources.Potenza_media_giornaliera

        ' Dates use a DateTimePicker cell with a day/month/year format, and the column default is
        ' the current time. A new row without proposed dates therefore shows today in both date
        ' columns, which Calcola turns into a one-day duration.
        gridLetture.ColStyles(1).CellType = "DateTimePicker"
        gridLetture.ColStyles(2).CellType = "DateTimePicker"
        gridLetture.ColStyles(1).CellValueType = GetType(Date)
        gridLetture.ColStyles(2).CellValueType = GetType(Date)
        gridLetture.ColStyles(1).Format = "dd/MM/yyyy"
        gridLetture.ColStyles(2).Format = "dd/MM/yyyy"
        gridLetture.ColStyles(1).CellValue = Now
        gridLetture.ColStyles(2).CellValue = Now

        ' Numeric columns default to 0, so Calcola and the edit handler find numbers in rows that
        ' were never filled. Columns 3 and 5 start as read-only Static cells; initGrid then
        ' decides which of columns 5 and 6 the user types into.
        gridLetture.ColStyles(3).CellValue = 0
        gridLetture.ColStyles(3).CellType = "Static"
        gridLetture.ColStyles(4).CellValue = 0
        gridLetture.ColStyles(5).CellValue = 0
        gridLetture.ColStyles(6).CellValue = 0
        gridLetture.ColStyles(7).CellValue = 0
        gridLetture.ColStyles(8).CellValue = 0
        gridLetture.ColStyles(9).CellValue = 0
        gridLetture.ColStyles(10).CellValue = 0
        gridLetture.ColStyles(3).Format = "#,##0"
        gridLetture.ColStyles(4).Format = "#,##0"
        gridLetture.ColStyles(5).Format = "#,##0.00"
        gridLetture.ColStyles(5).CellType = "Static"
        gridLetture.ColStyles(6).Format = "#,##0"
        gridLetture.ColStyles(7).Format = "#,##0.0"
        gridLetture.ColStyles(8).Format = "#,##0.0"
        gridLetture.ColStyles(9).Format = "#,##0.0"
        gridLetture.ColStyles(10).Format = "#,##0.00"
        gridLetture.Visible = True

        gridLetture.EnterKeyBehavior = CType(3, GridDirectionType)
        gridLetture.Properties.ColHeaders = True
        Griglia.IntestazioneColonne(gridLetture)
        gridLetture.VScrollBehavior = CType(1, GridScrollbarMode)
        ' initGrid must run after the headers are set, because it rewrites the headers of columns
        ' 5 and 6 and hides columns 4 and 9.
        initGrid()
        ChartControl1.ShowToolTips = True
        ChartControl1.ZoomType = CType(8, Syncfusion.Windows.Forms.Chart.ZoomType)
        ChartControl1.ResetOnDoubleClick = True
        ChartControl1.ImprovePerformance = True
        ' GraficiInit sets only the fixed axis appearance; series are added later by Grafici.
        GraficiInit(ChartControl1)
    End Sub

    ''' <summary>
    ''' Shows or hides the toolbar and reading controls for the two modes; in calc mode everything
    ''' used to edit readings is hidden and only the chart panel remains. Otherwise it refills the
    ''' fuel combo with the fuels the building uses, each first passed through
    ''' frmDiagnosi.sostituisciParametriCombustibile, and refills the reading-method combo. Mostra
    ''' calls it again, so both combos are rebuilt before the stored fuel and method are restored.
    ''' </summary>
    Public Sub sistemaControlli()
        If chiamatoDaCalcolo Then
            Me.PanelGrafico.Visible = True
            Me.PanelLetture.Visible = False
            Me.cmbCosa.Visible = False
            Me.Label1.Visible = False
            Me.Line1.Visible = False
            Me.Line2.Visible = False
            Me.btnNuova_Firma.Visible = False
            Me.btnAggiungi_Firma.Visible = False
            Me.btnDuplica_Firma.Visible = False
            Me.btnElimina_Firma.Visible = False
            Me.ToolStripSeparator1.Visible = False
            Me.btnImporta_Firma.Visible = False
            Me.ToolStripSeparator2.Visible = False
        Else
            Me.PanelGrafico.Visible = True
            Me.PanelLetture.Visible = False
            Me.cmbCurva.Visible = False
            Me.cmbCosa.Visible = True
            Me.Label1.Visible = True
            Me.Line1.Visible = True
            Me.Line2.Visible = True
            Me.btnNuova_Firma.Visible = True
            Me.btnAggiungi_Firma.Visible = True
            Me.btnDuplica_Firma.Visible = True
            Me.btnElimina_Firma.Visible = True
            Me.ToolStripSeparator1.Visible = True
            Me.btnImporta_Firma.Visible = True
            Me.ToolStripSeparator2.Visible = True
            Me.cmbCombustibile.Items.Clear()
            Dim combustibili As New clCollezioneCombustibili
            combustibili.CaricaCombustibiliUsati(ClGlobal.edificio, True, False, chiamatoDaDiagnosi)
            For Each combustibile As clCombustibile In combustibili
                frmDiagnosi.sostituisciParametriCombustibile(combustibile)
            Next
            Me.cmbCombustibile.Items.AddRange(combustibili.ToArray)
            Me.cmbCombustibile.DisplayMember = "Text"
            ' Setting Text selects the item whose display text is "Metano", if present. While
            ' pEsci is still True the fuel handler ignores this change, and Mostra later
            ' overwrites it with the stored fuel name.
            Me.cmbCombustibile.Text = "Metano"
            Me.cmbMetodoLettura.Items.Clear()
            Me.cmbMetodoLettura.Items.AddRange({"Lettura contatore", "Lettura contacalorie"})
            Me.cmbMetodoLettura.SelectedIndex = 0
        End If

        ' Both branches leave the chart panel visible and the view combo on its first entry, which
        ' the cmbCosa handler maps to the chart. SelectionChangeCommitted is raised only by user
        ' action, so this assignment does not run that handler.
        Me.PanelGrafico.Visible = True
        Me.cmbCosa.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' The index of cmbCurva is the curve mode read by Grafici: 0 "Riscaldamento - H", 1 "ACS - W",
    ''' 2 "Riscaldamento + ACS - HW". Selecting index 2 here raises cmbCurva's SelectedIndexChanged,
    ''' which calls Grafici directly.
    ''' </summary>
    Private Sub inizializzaCombo()
        cmbCurva.Items.Clear()
        cmbCurva.Items.Add("Riscaldamento - H")
        cmbCurva.Items.Add("ACS - W")
        cmbCurva.Items.Add("Riscaldamento + ACS - HW")
        cmbCurva.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Applies the styling that depends on the two checkboxes. The column the user types into gets
    ''' a TextBox cell, black text and a light grey background; the computed one becomes a Static
    ''' cell in royal blue on white. With chkConoscoConsumoEnergia checked, energy (column 6) is
    ''' typed and consumption (column 5) is derived; otherwise the reverse. chkGGAuto does the same
    ''' for degree days in column 4. Called by initForm, Mostra, the fuel handler and both checkbox
    ''' handlers.
    ''' </summary>
    Private Sub initGrid()
        On Error Resume Next
        gridLetture.BeginUpdate()
        If chkConoscoConsumoEnergia.Checked Then
            gridLetture.ColStyles(5).CellType = "Static"
            gridLetture.ColStyles(6).CellType = "TextBox"
            gridLetture.ColStyles(5).TextColor = Color.RoyalBlue
            gridLetture.ColStyles(6).TextColor = Color.Black
            gridLetture.ColStyles(5).BackColor = Color.White
            gridLetture.ColStyles(6).BackColor = Color.WhiteSmoke
        Else
            gridLetture.ColStyles(5).CellType = "TextBox"
            gridLetture.ColStyles(6).CellType = "Static"
            gridLetture.ColStyles(5).TextColor = Color.Black
            gridLetture.ColStyles(6).TextColor = Color.RoyalBlue
            gridLetture.ColStyles(5).BackColor = Color.WhiteSmoke
            gridLetture.ColStyles(6).BackColor = Color.White
        End If
        gridLetture.ColStyles(3).TextColor = Color.RoyalBlue
        If chkGGAuto.Checked Then
            gridLetture.ColStyles(4).TextColor = Color.RoyalBlue
            gridLetture.ColStyles(4).CellType = "Static"
            gridLetture.ColStyles(4).BackColor = Color.White
        Else
            gridLetture.ColStyles(4).TextColor = Color.Black
            gridLetture.ColStyles(4).CellType = "TextBox"
            gridLetture.ColStyles(4).BackColor = Color.WhiteSmoke
        End If
        gridLetture.ColStyles(1).BackColor = Color.WhiteSmoke
        gridLetture.ColStyles(2).BackColor = Color.WhiteSmoke
        gridLetture.ColStyles(7).BackColor = Color.WhiteSmoke
        gridLetture.ColStyles(8).BackColor = Color.WhiteSmoke

        ' The header is rebuilt from the bare label on every call, so appended units never
        ' accumulate and always follow the unit last set by the fuel handler. The units are left
        ' out when the source collection is missing.
        gridLetture(0, 5).Text = My.Resources.Consumo0
        ' Both headers are followed by their own unit; the column 6 header set in initForm is
        ' replaced here.
        gridLetture(0, 6).Text = "Energia"
        If chiamatoDaDiagnosi Then
            If Not pDiagnosi Is Nothing AndAlso Not pDiagnosi.Consumi Is Nothing Then
                gridLetture(0, 5).Text &= vbCrLf & "[" & pDiagnosi.Consumi.UMConsumo & "]"
                gridLetture(0, 6).Text &= vbCrLf & "[" & pDiagnosi.Consumi.UMConsumoEnergia & "]"
            End If
        Else
            If Not ClGlobal.edificio Is Nothing AndAlso Not ClGlobal.edificio.Consumi Is Nothing Then
                gridLetture(0, 5).Text &= vbCrLf & "[" & ClGlobal.edificio.Consumi.UMConsumo & "]"
                gridLetture(0, 6).Text &= vbCrLf & "[" & ClGlobal.edificio.Consumi.UMConsumoEnergia & "]"
            End If
        End If

        ' Degree days and mean daily consumption stay hidden in both modes, although Calcola still
        ' fills them and Registra still reads column 4 to decide which rows to save.
        gridLetture.HideCols(4) = True
        gridLetture.HideCols(9) = True

        SistemaLColonne()
        gridLetture.EndUpdate()
        gridLetture.Refresh()
    End Sub
    ''' <summary>
    ''' Columns 1 to 9 are 80 wide and column 10 is 100; the notes column takes what is left after
    ''' the row header, the vertical scrollbar, eight times 80 and small margins. Example: a grid
    ''' 1000 pixels wide with a 17-pixel scrollbar gives 1000 − 30 − 17 − 640 − 5 = 308, so the
    ''' notes column is 306 wide.
    ''' </summary>
    Private Sub SistemaLColonne()
        On Error Resume Next
        Dim LCol As Single
        LCol = 80
        gridLetture.ColWidths(0) = 30
        gridLetture.ColWidths(1) = LCol
        gridLetture.ColWidths(2) = LCol
        gridLetture.ColWidths(3) = LCol
        gridLetture.ColWidths(4) = LCol
        gridLetture.ColWidths(5) = LCol
        gridLetture.ColWidths(6) = LCol
        gridLetture.ColWidths(7) = LCol
        gridLetture.ColWidths(8) = LCol
        gridLetture.ColWidths(9) = LCol
        gridLetture.ColWidths(10) = LCol + 20
        LCol = gridLetture.Width - gridLetture.ColWidths(0) - SystemInformation.VerticalScrollBarWidth - (LCol * 8) - 5
        gridLetture.ColWidths(11) = (LCol - 2)
    End Sub
    ''' <summary>
    ''' In calc mode the chart is saved as an image to a path the user picks; firmaenergetica.jpg in
    ''' the temp folder is proposed as the name, and the projects folder as the start directory. In
    ''' the other mode the readings grid is written to an XLS file through Griglia.EsportaXLS.
    ''' </summary>
    Public Sub Esporta()
        On Error Resume Next
        Select Case chiamatoDaCalcolo
            Case True
                Dim Fname As String = Path.Combine(pFolderTemp, "firmaenergetica.jpg")
                Dim d As New SaveFileDialog
                d.FileName = Fname
                d.OverwritePrompt = True
                d.Title = "Esporta firma"
                d.InitialDirectory = Programma.Folder_Progetti
                If d.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Me.ChartControl1.SaveImage(d.FileName)
                End If
            Case False
                Griglia.EsportaXLS(gridLetture, "Firma energetica.xls", Programma.Folder_Progetti, False, True)
        End Select
    End Sub
    ''' <summary>
    ''' Replaces the grid rows with one row per bill of the selected fuel's category. In diagnosis
    ''' mode the bills come from the diagnosis, otherwise from ClGlobal.edificio.GetBolletta, and
    ''' bills with PercRISC of zero or less are skipped. Each row gets the bill's dates and
    ''' consumption, energy as consumption times the conversion factor, the municipality's monthly
    ''' mean temperature for the start month, degree days on a 20 °C base and 24 on-hours.
    ''' Unchecking chkConoscoConsumoEnergia first makes consumption the typed column, matching how
    ''' the rows are filled. Calcola and Grafico at the end save and plot the result.
    ''' </summary>
    Public Sub ImportaDaBollette()
        On Error Resume Next
        ' The prompt appears only when rows exist, so an empty grid is filled without asking;
        ' answering No leaves the grid untouched.
        If gridLetture.RowCount > 0 Then
            If MsgBox("Le letture correnti saranno eliminate. Continuo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If
        gridLetture.BeginUpdate()
        Dim Ultima As Integer
        gridLetture.RowCount = 0
        Dim combustibile As clCombustibile = cmbCombustibile.SelectedItem
        Me.chkConoscoConsumoEnergia.Checked = False
        If chiamatoDaDiagnosi Then
            Dim bollette As clBollette = Nothing
            Select Case combustibile.Categoria
                Case clCombustibile.E_CATEGORIA.BIOMASSA_liquida_o_gassosa
                    bollette = pDiagnosi.BolletteBIOMASSA_liquida_o_gassosa
                Case clCombustibile.E_CATEGORIA.BIOMASSA_solida
                    bollette = pDiagnosi.BolletteBIOMASSA_solida
                Case clCombustibile.E_CATEGORIA.CARBONE
                    bollette = pDiagnosi.BolletteCARBONE
                Case clCombustibile.E_CATEGORIA.Energia_elettrica
                    bollette = pDiagnosi.BolletteELETTRICITA
                Case clCombustibile.E_CATEGORIA.GASOLIO
                    bollette = pDiagnosi.BolletteGASOLIO
                Case clCombustibile.E_CATEGORIA.Gas_naturale
                    bollette = pDiagnosi.BolletteGAS
                Case clCombustibile.E_CATEGORIA.GPL
                    bollette = pDiagnosi.BolletteGPL
                Case clCombustibile.E_CATEGORIA.Olio_combustibile
                    bollette = pDiagnosi.BolletteOLIO
                Case clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                    bollette = pDiagnosi.BolletteRIFIUTI_SOLIDI_URBANI
                Case clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
                    bollette = pDiagnosi.BolletteTELERAFFRESCAMENTO
                Case clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                    bollette = pDiagnosi.BolletteTELERISCALDAMENTO
            End Select
            For i As Integer = 0 To bollette.Count - 1
                If bollette.Item(i).PercRISC <= 0 Then Continue For
                gridLetture.RowCount += 1
                gridLetture(gridLetture.RowCount, 1).CellValue = bollette.Item(i).Dal
                gridLetture(gridLetture.RowCount, 2).CellValue = bollette.Item(i).Al
                ' Zero-based month of the bill's start date, used to index the twelve monthly mean
                ' temperatures. A bill spanning several months takes its first month's
                ' temperature.
                Dim mese As Integer = bollette.Item(i).Dal.Month - 1
                gridLetture(gridLetture.RowCount, 5).CellValue = bollette.Item(i).Consumo
                gridLetture(gridLetture.RowCount, 6).CellValue = bollette.Item(i).Consumo * pDiagnosi.Consumi.FattoreDiConversione
                ' Inclusive day count: a bill from 01/01 to 31/01 gives DateDiff 30, plus 1, so 31
                ' days.
                Ultima = CInt(DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(gridLetture(gridLetture.RowCount, 1).CellValue), CDate(gridLetture(gridLetture.RowCount, 2).CellValue)) + 1)
                gridLetture(gridLetture.RowCount, 3).CellValue = Ultima
                gridLetture(gridLetture.RowCount, 7).CellValue = pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese)
                Dim GG20 As Double
                ' Degree days on a 20 °C base, clamped at zero for warm months. Example: a mean of
                ' 5 °C over 31 days gives 15 × 31 = 465; a month at 22 °C gives 0.
                GG20 = 20 - gridLetture(gridLetture.RowCount, 7).CellValue
                If GG20 < 0 Then GG20 = 0
                gridLetture(gridLetture.RowCount, 4).CellValue = Ultima * GG20
                gridLetture(gridLetture.RowCount, 8).CellValue = 24
                ' These averages divide by days only. Calcola, run at the end of this method,
                ' recomputes columns 9 and 10 dividing by days times the column 8 hours.
                gridLetture(gridLetture.RowCount, 9).CellValue = gridLetture(gridLetture.RowCount, 5).CellValue / Ultima
                gridLetture(gridLetture.RowCount, 10).CellValue = gridLetture(gridLetture.RowCount, 6).CellValue / Ultima
            Next
        Else
            ' Mirrors the diagnosis branch line for line, but takes bills from
            ' ClGlobal.edificio.GetBolletta with an empty second argument and uses the building's
            ' conversion factor.
            Dim bollette As clBollette = Nothing
            Select Case combustibile.Categoria
                Case clCombustibile.E_CATEGORIA.BIOMASSA_liquida_o_gassosa
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.BIOMASSA_liquida_o_gassosa, "")
                Case clCombustibile.E_CATEGORIA.BIOMASSA_solida
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.BIOMASSA_solida, "")
                Case clCombustibile.E_CATEGORIA.CARBONE
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.CARBONE, "")
                Case clCombustibile.E_CATEGORIA.Energia_elettrica
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Energia_elettrica, "")
                Case clCombustibile.E_CATEGORIA.GASOLIO
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.GASOLIO, "")
                Case clCombustibile.E_CATEGORIA.Gas_naturale
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Gas_naturale, "")
                Case clCombustibile.E_CATEGORIA.GPL
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.GPL, "")
                Case clCombustibile.E_CATEGORIA.Olio_combustibile
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Olio_combustibile, "")
                Case clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI, "")
                Case clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, "")
                Case clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                    bollette = ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, "")
            End Select
            For i As Integer = 0 To bollette.Count - 1
                If bollette.Item(i).PercRISC <= 0 Then Continue For
                gridLetture.RowCount += 1
                gridLetture(gridLetture.RowCount, 1).CellValue = bollette.Item(i).Dal
                gridLetture(gridLetture.RowCount, 2).CellValue = bollette.Item(i).Al
                Dim mese As Integer = bollette.Item(i).Dal.Month - 1
                gridLetture(gridLetture.RowCount, 5).CellValue = bollette.Item(i).Consumo
                gridLetture(gridLetture.RowCount, 6).CellValue = bollette.Item(i).Consumo * ClGlobal.edificio.Consumi.FattoreDiConversione
                Ultima = CInt(DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(gridLetture(gridLetture.RowCount, 1).CellValue), CDate(gridLetture(gridLetture.RowCount, 2).CellValue)) + 1)
                gridLetture(gridLetture.RowCount, 3).CellValue = Ultima
                gridLetture(gridLetture.RowCount, 7).CellValue = pProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese)
                Dim GG20 As Double
                GG20 = 20 - gridLetture(gridLetture.RowCount, 7).CellValue
                If GG20 < 0 Then GG20 = 0
                gridLetture(gridLetture.RowCount, 4).CellValue = Ultima * GG20
                gridLetture(gridLetture.RowCount, 8).CellValue = 24
                gridLetture(gridLetture.RowCount, 9).CellValue = gridLetture(gridLetture.RowCount, 5).CellValue / Ultima
                gridLetture(gridLetture.RowCount, 10).CellValue = gridLetture(gridLetture.RowCount, 6).CellValue / Ultima
            Next
        End If
        gridLetture.EndUpdate()
        MettiRighe()
        gridLetture.Refresh()
        Calcola()
        Grafico()
    End Sub
    ''' <summary>
    ''' Draws a grey border on top of the first row of each new year, so readings are visually
    ''' grouped by year. A row's year is the later of its start and end years, and pa and pr keep
    ''' the last valid dates when a cell does not hold a date. The first row never gets a border
    ''' because OldAnno starts at 0. Example: end years 2021, 2021, 2022 put a border above row 3
    ''' only.
    ''' </summary>
    Private Sub MettiRighe()
        On Error Resume Next
        Dim border As New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(128, 128, 128), CType(4, GridBorderWeight))
        gridLetture.BeginUpdate()
        Dim AnnoCorrente As Integer
        Dim OldAnno As Integer
        Dim pa As Date
        Dim pr As Date
        For i As Integer = 1 To gridLetture.RowCount
            ' Borders are reset on every row first, so a row that is no longer the first of its
            ' year loses the border an earlier call drew.
            gridLetture.RowStyles.Item(i).Borders.ResetAll()
            If IsDate(gridLetture(i, 1).CellValue) Then pa = gridLetture(i, 1).CellValue
            If IsDate(gridLetture(i, 2).CellValue) Then pr = gridLetture(i, 2).CellValue
            AnnoCorrente = System.Math.Max(pa.Year, pr.Year)
            If Not AnnoCorrente = OldAnno Then
                If i > 0 AndAlso OldAnno <> 0 Then gridLetture.RowStyles.Item(i).Borders.Top = border
            End If
            OldAnno = AnnoCorrente
        Next
        gridLetture.EndUpdate()
    End Sub
    ''' <summary>
    ''' Inserts one row after the current row, or after the last row when the current cell is on the
    ''' header or nowhere. It proposes a period following the latest end date found anywhere in the
    ''' grid, not just in the previous row. Example: a latest end date of 31/01/2023 gives
    ''' 01/02/2023 to 02/03/2023. On-hours are copied from the row above when positive, otherwise
    ''' set to 24. The cursor moves to the new row and the grid is recalculated, but nothing is
    ''' saved or redrawn.
    ''' </summary>
    Public Sub Riga_Aggiungi()
        On Error Resume Next
        Dim ultimaData As Date = Date.MinValue
        For i As Integer = 1 To gridLetture.RowCount
            If IsDate(gridLetture(i, 2).CellValue) AndAlso ultimaData < gridLetture(i, 2).CellValue Then ultimaData = CDate(gridLetture(i, 2).CellValue)
        Next
        Dim RigaDaAggiungere As Integer = gridLetture.CurrentCell.RowIndex
        ' With the cursor on the header in an empty grid, RowCount is 0, so the new row becomes
        ' row 1.
        If RigaDaAggiungere <= 0 Then RigaDaAggiungere = gridLetture.RowCount
        RigaDaAggiungere += 1
        gridLetture.Rows.InsertRange(RigaDaAggiungere, 1)
        ' With no rows or no valid end dates, ultimaData stays at Date.MinValue and the new row
        ' keeps the column default dates.
        If ultimaData <> Date.MinValue Then
            gridLetture(RigaDaAggiungere, 1).CellValue = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, ultimaData)
            gridLetture(RigaDaAggiungere, 2).CellValue = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 30, ultimaData)
        End If

        If RigaDaAggiungere - 1 > 0 AndAlso gridLetture(RigaDaAggiungere - 1, 8).CellValue > 0 Then
            gridLetture(RigaDaAggiungere, 8).CellValue = gridLetture(RigaDaAggiungere - 1, 8).CellValue
        Else
            gridLetture(RigaDaAggiungere, 8).CellValue = 24
        End If
        gridLetture.CurrentCell.MoveTo(RigaDaAggiungere, 1)
        Calcola()
        MettiRighe()
        gridLetture.Refresh()
    End Sub
    ''' <summary>
    ''' After confirmation, removes the current row, or row 1 when the cursor is on the header.
    ''' RemoveRange receives the same index as start and end, so a single row is removed. The grid
    ''' is recalculated afterwards but not saved or redrawn.
    ''' </summary>
    Public Sub Riga_Elimina()
        On Error Resume Next
        Dim RigaDaEliminare As Integer = gridLetture.CurrentCell.RowIndex
        If RigaDaEliminare <= 0 Then RigaDaEliminare = 1
        If MsgBox(My.Resources.Attenzione_rimuovo_la_riga_n & RigaDaEliminare.ToString & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Eliminazione) = MsgBoxResult.No Then Exit Sub
        gridLetture.Rows.RemoveRange(RigaDaEliminare, RigaDaEliminare)
        gridLetture.CurrentCell.MoveTo(RigaDaEliminare, 1)
        Calcola()
        gridLetture.Refresh()
    End Sub
    ''' <summary>
    ''' Requires a data row to be current. Riga_Aggiungi inserts the new row directly below it at
    ''' rigaCorr + 1, and every column, notes included, is then copied from the original, replacing
    ''' the proposed dates and hours.
    ''' </summary>
    Public Sub Riga_Duplica()
        Dim rigaCorr As Integer = gridLetture.CurrentCell.RowIndex
        If rigaCorr <= 0 Then
            MsgBox(My.Resources.Seleziona_una_riga_da_duplicar, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Riga_Aggiungi()
        For i As Integer = 1 To gridLetture.ColCount
            gridLetture(rigaCorr + 1, i).CellValue = gridLetture(rigaCorr, i).CellValue
        Next
        Calcola()
        MettiRighe()
        gridLetture.Refresh()
    End Sub
    ''' <summary>
    ''' Fills the grid from the current mode's consumption collection: one row per stored reading
    ''' with columns 1 to 8 and the notes, then the two checkboxes, the reading method and the fuel
    ''' name. Columns 9 and 10 are not stored; the Calcola and Grafico calls at the end compute
    ''' them, save the grid back and draw the chart. When the source collection is missing the
    ''' existing rows stay, but the grid is still restyled and redrawn.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        sistemaControlli()
        If chiamatoDaDiagnosi Then
            If Not pDiagnosi Is Nothing AndAlso Not pDiagnosi.Consumi Is Nothing Then
                With pDiagnosi.Consumi
                    gridLetture.BeginUpdate()
                    gridLetture.RowCount = pDiagnosi.Consumi.Count
                    For i As Integer = 0 To pDiagnosi.Consumi.Count - 1
                        gridLetture(i + 1, 1).CellValue = pDiagnosi.Consumi.Item(i).Dal
                        gridLetture(i + 1, 2).CellValue = pDiagnosi.Consumi.Item(i).Al
                        gridLetture(i + 1, 3).CellValue = pDiagnosi.Consumi.Item(i).Durata
                        gridLetture(i + 1, 4).CellValue = pDiagnosi.Consumi.Item(i).GradiGiorno

                        gridLetture(i + 1, 5).CellValue = pDiagnosi.Consumi.Item(i).Consumo

                        gridLetture(i + 1, 6).CellValue = pDiagnosi.Consumi.Item(i).EnergiaConsumata
                        gridLetture(i + 1, 7).CellValue = pDiagnosi.Consumi.Item(i).TempMedia
                        gridLetture(i + 1, 8).CellValue = pDiagnosi.Consumi.Item(i).Ore
                        gridLetture(i + 1, 11).CellValue = pDiagnosi.Consumi.Item(i).Note
                    Next
                    gridLetture.EndUpdate()
                    MettiRighe()
                    ' When called from New_Load pEsci is still True, so these assignments do not
                    ' trigger initGrid or recompute the conversion factor; the stored
                    ' FattoreDiConversione is kept and initGrid is called explicitly below.
                    chkConoscoConsumoEnergia.Checked = pDiagnosi.Consumi.ConoscoEnergia
                    chkGGAuto.Checked = pDiagnosi.Consumi.CalcolaGGAuto
                    cmbMetodoLettura.Text = pDiagnosi.Consumi.MetodoLettura
                    cmbCombustibile.Text = pDiagnosi.Consumi.Combustibile
                End With
            End If
        Else
            If Not ClGlobal.edificio Is Nothing AndAlso Not ClGlobal.edificio.Consumi Is Nothing Then
                With ClGlobal.edificio.Consumi
                    gridLetture.BeginUpdate()
                    gridLetture.RowCount = ClGlobal.edificio.Consumi.Count
                    For i As Integer = 0 To ClGlobal.edificio.Consumi.Count - 1
                        gridLetture(i + 1, 1).CellValue = ClGlobal.edificio.Consumi.Item(i).Dal
                        gridLetture(i + 1, 2).CellValue = ClGlobal.edificio.Consumi.Item(i).Al
                        gridLetture(i + 1, 3).CellValue = ClGlobal.edificio.Consumi.Item(i).Durata
                        gridLetture(i + 1, 4).CellValue = ClGlobal.edificio.Consumi.Item(i).GradiGiorno

                        gridLetture(i + 1, 5).CellValue = ClGlobal.edificio.Consumi.Item(i).Consumo

                        gridLetture(i + 1, 6).CellValue = ClGlobal.edificio.Consumi.Item(i).EnergiaConsumata
                        gridLetture(i + 1, 7).CellValue = ClGlobal.edificio.Consumi.Item(i).TempMedia
                        gridLetture(i + 1, 8).CellValue = ClGlobal.edificio.Consumi.Item(i).Ore
                        gridLetture(i + 1, 11).CellValue = ClGlobal.edificio.Consumi.Item(i).Note
                    Next
                    gridLetture.EndUpdate()
                    MettiRighe()
                    chkConoscoConsumoEnergia.Checked = ClGlobal.edificio.Consumi.ConoscoEnergia
                    chkGGAuto.Checked = ClGlobal.edificio.Consumi.CalcolaGGAuto
                    cmbMetodoLettura.Text = ClGlobal.edificio.Consumi.MetodoLettura
                    cmbCombustibile.Text = ClGlobal.edificio.Consumi.Combustibile
                End With
            End If
        End If
        initGrid()
        Calcola()
        Grafico()
    End Sub
    ''' <summary>
    ''' Rebuilds the consumption collection from the grid. The collection is cleared, then every row
    ''' whose column 4 is numeric is added as a new clConsumo with dates, degree days, consumption,
    ''' energy, mean temperature, hours and notes; the checkbox states, reading method and fuel name
    ''' are stored after it. Rows with blank degree days are dropped from the saved data.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If chiamatoDaDiagnosi Then
            If pDiagnosi Is Nothing Then Exit Sub
            ' Because the collection is cleared before the loop, an empty grid saves an empty
            ' collection.
            pDiagnosi.Consumi.Clear()
            For i As Integer = 1 To gridLetture.RowCount
                If gridLetture(i, 4).Text = "" OrElse Not IsNumeric(gridLetture(i, 4).CellValue) Then Continue For
                Dim ris As New clConsumo
                ris.Dal = CDate(gridLetture(i, 1).CellValue)
                ris.Al = CDate(gridLetture(i, 2).CellValue)
                ris.GradiGiorno = gridLetture(i, 4).CellValue

                ris.Consumo = gridLetture(i, 5).CellValue

                ris.EnergiaConsumata = gridLetture(i, 6).CellValue
                ris.TempMedia = gridLetture(i, 7).CellValue
                ris.Ore = gridLetture(i, 8).CellValue
                ris.Note = gridLetture(i, 11).CellValue
                pDiagnosi.Consumi.Add(ris)
            Next
            pDiagnosi.Consumi.ConoscoEnergia = chkConoscoConsumoEnergia.Checked
            pDiagnosi.Consumi.CalcolaGGAuto = chkGGAuto.Checked
            pDiagnosi.Consumi.MetodoLettura = cmbMetodoLettura.Text
            pDiagnosi.Consumi.Combustibile = cmbCombustibile.Text
        Else
            If ClGlobal.edificio Is Nothing Then Exit Sub
            ClGlobal.edificio.Consumi.Clear()
            For i As Integer = 1 To gridLetture.RowCount
                If gridLetture(i, 4).Text = "" OrElse Not IsNumeric(gridLetture(i, 4).CellValue) Then Continue For
                Dim ris As New clConsumo
                ris.Dal = CDate(gridLetture(i, 1).CellValue)
                ris.Al = CDate(gridLetture(i, 2).CellValue)
                ris.GradiGiorno = gridLetture(i, 4).CellValue

                ris.Consumo = gridLetture(i, 5).CellValue

                ris.EnergiaConsumata = gridLetture(i, 6).CellValue
                ris.TempMedia = gridLetture(i, 7).CellValue
                ris.Ore = gridLetture(i, 8).CellValue
                ris.Note = gridLetture(i, 11).CellValue
                ClGlobal.edificio.Consumi.Add(ris)
            Next
            ClGlobal.edificio.Consumi.ConoscoEnergia = chkConoscoConsumoEnergia.Checked
            ClGlobal.edificio.Consumi.CalcolaGGAuto = chkGGAuto.Checked
            ClGlobal.edificio.Consumi.MetodoLettura = cmbMetodoLettura.Text
            ClGlobal.edificio.Consumi.Combustibile = cmbCombustibile.Text
        End If
    End Sub

    ''' <summary>
    ''' Only empties the grid; the stored collection is emptied the next time Grafico runs Registra.
    ''' </summary>
    Public Sub Nuovo()
        gridLetture.RowCount = 0
    End Sub
    ''' <summary>
    ''' Second initialisation phase. It must follow construction and, in diagnosis mode, the
    ''' Diagnosi assignment. It captures the global project and building and the folder used for
    ''' temporary images and documents, rebuilds the grid with initForm, and loads the readings with
    ''' Mostra. Only after that does it clear pEsci, so user edits start being processed.
    ''' </summary>
    Public Sub New_Load(ByVal cartellaTemp As String)
        pProgettoCorrente = ClGlobal.prog
        pEdificio = ClGlobal.edificio
        pFolderTemp = cartellaTemp
        initForm()
        Mostra()
        pEsci = False
    End Sub
    ''' <summary>
    ''' Recomputes the derived columns of every row: inclusive duration, auto degree days on a 20 °C
    ''' base when chkGGAuto is checked, whichever of consumption and energy is derived via the
    ''' conversion factor, and daily averages over days × on-hours. Example: factor 10, dates 01/01
    ''' to 31/01, 5 °C, 24 hours and 744 typed in column 5 give duration 31, degree days 465, energy
    ''' 7440, column 9 = 744 / 744 = 1 and column 10 = 7440 / 744 = 10.
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next
        gridLetture.BeginUpdate()
        Dim DurAPeriodoAssNulla As Integer 'Rigo la durata del periodo
        For i As Integer = 1 To gridLetture.RowCount
            DurAPeriodoAssNulla = CInt(DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(gridLetture(i, 1).CellValue), CDate(gridLetture(i, 2).CellValue)) + 1)
            gridLetture(i, 3).CellValue = DurAPeriodoAssNulla
            ' An end date two or more days before the start gives a negative count and a red cell;
            ' an end date exactly one day before the start gives 0 and no highlight.
            If DurAPeriodoAssNulla < 0 Then
                gridLetture(i, 3).BackColor = Color.Red
            Else
                gridLetture(i, 3).BackColor = Color.White
            End If
            'Riga GradiGiorno
            If chkGGAuto.Checked Then
                'calcolo dei gradigiorno in automatico
                Dim GG20 As Double
                GG20 = 20 - gridLetture(i, 7).CellValue
                If GG20 < 0 Then GG20 = 0
                gridLetture(i, 4).CellValue = DurAPeriodoAssNulla * GG20
            End If
            'temperatura media gia compilata
            'ore accensione gia compilate
            If chiamatoDaDiagnosi Then
                ' The derived value is stored as text produced by Format in the current culture,
                ' with two decimals for consumption and none for energy. Example: 7440 kWh with
                ' factor 10 becomes 744 with two decimals.
                If chkConoscoConsumoEnergia.Checked Then
                    'correzione del consumo: a seconda del peso specifico (metodo 2)
                    gridLetture(i, 5).CellValue = Format(gridLetture(i, 6).CellValue / pDiagnosi.Consumi.FattoreDiConversione, "0.00")
                Else
                    'correzione della energia: a seconda del peso specifico (metodo 2)
                    gridLetture(i, 6).CellValue = Format(gridLetture(i, 5).CellValue * pDiagnosi.Consumi.FattoreDiConversione, "0")
                End If
            Else
                If chkConoscoConsumoEnergia.Checked Then
                    'correzione del consumo: a seconda del peso specifico (metodo 2)
                    gridLetture(i, 5).CellValue = Format(gridLetture(i, 6).CellValue / ClGlobal.edificio.Consumi.FattoreDiConversione, "0.00")
                Else
                    'correzione della energia: a seconda del peso specifico (metodo 2)
                    gridLetture(i, 6).CellValue = Format(gridLetture(i, 5).CellValue * ClGlobal.edificio.Consumi.FattoreDiConversione, "0")
                End If
            End If

            'Riga Energia giornaliera
            If IsNumeric(gridLetture(i, 8).Text) Then DurAPeriodoAssNulla *= gridLetture(i, 8).CellValue
            'Riga Consumo giornaliero
            If DurAPeriodoAssNulla > 0 Then
                gridLetture(i, 9).CellValue = gridLetture(i, 5).CellValue / DurAPeriodoAssNulla
            End If
            'Riga pot media giornaliera
            If DurAPeriodoAssNulla > 0 Then gridLetture(i, 10).CellValue = gridLetture(i, 6).CellValue / DurAPeriodoAssNulla
        Next
        gridLetture.EndUpdate()
        gridLetture.Refresh()
    End Sub

    ''' <summary>
    ''' Fits a straight line, power = A + b × temperature, by ordinary least squares over the twelve
    ''' months of design data. x is the municipality's monthly mean temperature, and y is the
    ''' monthly need divided by 86.4 times that month's days. With cosa True, y is heating (plus ACS
    ''' when ibrido) and months without heating need are skipped; with cosa False, y is ACS alone
    ''' over all twelve months. B3 holds Σxy, B4 Σx, CC Σy, SommaAA Σx² and BB the count; A receives
    ''' the intercept and b the slope.
    ''' </summary>
    Private Sub dammiEquazione(ByVal cosa As Boolean, ByVal ibrido As Boolean, ByRef A As Double, ByRef b As Double)
        Dim SommaAA As Double
        Dim SommaAB As Double
        Dim DurataUnitaImm(11) As Double
        Dim QhND(11) As Double
        Dim QwND(11) As Double
        Dim DurataUnitaImmW(11) As Double

        If cosa Then
            QhND = GetFirmaDiProgetto(DurataUnitaImm)
            If ibrido Then QwND = GetFirmaDiProgettoW(DurataUnitaImmW)
        Else
            QhND = GetFirmaDiProgetto(DurataUnitaImm)
            QwND = GetFirmaDiProgettoW(DurataUnitaImmW)
        End If
        Dim B3 As Double
        Dim B4 As Double

        Dim BB As Integer
        Dim CC As Double

        Dim valoreMin As Single = Single.MaxValue   'mi restituisce un numero valido max per il singolo
        Dim valoreMax As Single = Single.MinValue   'mi restituisce un numero valido min per il singolo
        Dim Temp As Single
        Dim dx As Double
        Dim dy As Double

        For i As Double = 0 To 11
            If cosa Then
                If QhND(i) = 0 Then Continue For
                Temp = ClGlobal.prog.Comune_Temperatura_MediaMensile_CALCOLO(i)
                valoreMin = System.Math.Min(valoreMin, Temp)
                valoreMax = System.Math.Max(valoreMax, Temp)
                If ibrido Then
                    ' In hybrid mode a month's y is the sum of the heating and ACS values. In
                    ' plain heating mode dy is never assigned and stays 0, so only heating counts.
                    dx = QhND(i) / (86.4 * DurataUnitaImm(i))
                    dy = QwND(i) / (86.4 * DurataUnitaImmW(i))
                Else
                    dx = QhND(i) / (86.4 * DurataUnitaImm(i))
                End If
                B3 += Temp * (dx + dy)
                B4 += Temp
                CC += dx + dy
                SommaAA += Temp ^ 2
                BB += 1
            Else
                Temp = ClGlobal.prog.Comune_Temperatura_MediaMensile_CALCOLO(i)
                valoreMin = System.Math.Min(valoreMin, Temp)
                valoreMax = System.Math.Max(valoreMax, Temp)
                dx = QwND(i) / (86.4 * DurataUnitaImmW(i))
                B3 += Temp * dx
                B4 += Temp
                CC += dx
                SommaAA += Temp ^ 2
                BB += 1
            End If

        Next
        If valoreMax < 20 Then valoreMax = 20
        If valoreMin > ClGlobal.prog.istanzaComune.TRif Then valoreMin = CSng(ClGlobal.prog.istanzaComune.TRif)
        ' Worked example: the months (0 °C, 10), (10 °C, 5) and (20 °C, 0) give BB 3, Σx 30, Σx²
        ' 500, Σy 15 and Σxy 50. That makes SommaAB = 3 × 500 − 900 = 600, b = (150 − 450) / 600 =
        ' −0.5 and A = (15 × 500 − 30 × 50) / 600 = 10.
        SommaAB = BB * SommaAA - System.Math.Pow(B4, 2)
        ' When only one month qualifies, or all temperatures are equal, SommaAB is 0. b then keeps
        ' the value the caller passed in, and the intercept division gives infinity or NaN, since
        ' Double division by zero does not raise.
        If SommaAB <> 0 Then
            b = (BB * B3 - B4 * CC) / SommaAB
        End If
        A = (CC * SommaAA - B4 * B3) / SommaAB
    End Sub

    ''' <summary>
    ''' Rebuilds every chart series for the curve mode selected in cmbCurva. It first fits the
    ''' design lines with dammiEquazione and draws them between derived points. It then plots the
    ''' monthly design points and, for each year found in the grid, the measured column 10 against
    ''' column 7 with that year's own fitted line. Mode 0 draws only the heating part, mode 1 only
    ''' the ACS part, mode 2 both; axis ranges come from the plotted values.
    ''' </summary>
    Private Sub Grafici(ByVal diagramma As ChartControl)
        Dim m As Double
        Dim Q As Double
        Dim DeltaX As Double
        Dim DeltaY As Double
        Dim CC As Double
        Dim TRE_CC As Double
        Dim Bi3 As Double
        Dim Bi4 As Double
        Dim coeffAng As Double
        Dim intercetta As Double
        Dim mediaT As Double
        Dim mediaP As Double
        Dim annoB As Integer
        Dim Durata As Double
        Dim col As Integer
        Dim colW As Integer
        On Error Resume Next
        diagramma.Series.Clear()
        diagramma.PrimaryXAxis.Labels.Clear()
        diagramma.PrimaryYAxis.Labels.Clear()
        diagramma.Titles.Clear()

        diagramma.PrimaryXAxis.Title = My.Resources.Temperatura_media_esterna_C
        diagramma.PrimaryYAxis.Title = My.Resources.Pot_media_giornaliera & " [kW/G]"

        ' Six fill colours, assigned to the year series in order of first appearance; the same
        ' counter also picks each year's symbol shape.
        Dim br(5) As BrushInfo
        br(0) = New BrushInfo(GradientStyle.None, Color.FromArgb(158, 199, 198), Color.FromArgb(158, 199, 198))
        br(1) = New BrushInfo(GradientStyle.None, Color.FromArgb(204, 102, 0), Color.FromArgb(204, 102, 0))
        br(2) = New BrushInfo(GradientStyle.None, Color.FromArgb(151, 222, 107), Color.FromArgb(151, 222, 107))
        br(3) = New BrushInfo(GradientStyle.None, Color.FromArgb(129, 166, 180), Color.FromArgb(129, 166, 180))
        br(4) = New BrushInfo(GradientStyle.None, Color.FromArgb(201, 168, 105), Color.FromArgb(201, 168, 105))
        br(5) = New BrushInfo(GradientStyle.None, Color.FromArgb(255, 204, 102), Color.FromArgb(255, 204, 102))

        ' The heating series use brush b, coloured from the H service entry, and the ACS series
        ' use bh, coloured from the C service entry.
        Dim curva As Integer = cmbCurva.SelectedIndex
        Dim c As Color = System.Drawing.ColorTranslator.FromHtml(clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.H))
        Dim b As BrushInfo = New BrushInfo(GradientStyle.None, c, c)
        Dim c2 As Color = Color.FromArgb(100, c.R, c.G, c.B)
        Dim b2 As BrushInfo = New BrushInfo(GradientStyle.None, c2, c2)
        Dim ch As Color = System.Drawing.ColorTranslator.FromHtml(clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.C))
        Dim bh As BrushInfo = New BrushInfo(GradientStyle.None, ch, ch)
        Dim cw As Color = System.Drawing.ColorTranslator.FromHtml(clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.W))
        Dim bw As BrushInfo = New BrushInfo(GradientStyle.None, cw, cw)
        Dim c2w As Color = Color.FromArgb(100, cw.R, cw.G, cw.B)
        Dim b2w As BrushInfo = New BrushInfo(GradientStyle.None, c2w, c2w)

        ' Both calls pass the same ibrido flag. In mode 2 the first call fits heating plus ACS and
        ' the second fits ACS alone; the results land as the intercept/slope pairs (m, DeltaY) and
        ' (Q, DeltaX).
        dammiEquazione(True, curva = 2, m, DeltaY)
        dammiEquazione(False, curva = 2, Q, DeltaX)

        If chiamatoDaCalcolo Then
            gridLetture.RowCount = 0
        End If

        ' Estremo1 is the heating line evaluated at the municipality's reference temperature TRif.
        ' Estremo2 is where the line reaches zero power, at −m / DeltaY; with m 10 and DeltaY −0.5
        ' that is x = 20. Its coordinates are kept for the label ChartAreaPaint draws.
        Dim Estremo1 As New WW.Math.Point2D(ClGlobal.prog.istanzaComune.TRif, DeltaY * ClGlobal.prog.istanzaComune.TRif + m)
        Dim Estremo2 As New WW.Math.Point2D(-m / DeltaY, 0) 'Il secondo estremo sta sull'asse delle x
        pLabelHX_X = Estremo2.X
        pLabelHX_Y = Estremo2.Y

        ' puntoA is the intersection of the two fitted lines, at x = (Q − m) / (DeltaY − DeltaX).
        ' Example: m 10, DeltaY −0.5, Q 2 and DeltaX −0.05 give x = −8 / −0.45 ≈ 17.8, with y ≈
        ' 1.11 on both lines. puntoB is the ACS line at the warmest monthly mean, and puntoA1 is
        ' its value at 0 °C.
        Dim puntoA As New WW.Math.Point2D((Q - m) / (DeltaY - DeltaX), DeltaY * (Q - m) / (DeltaY - DeltaX) + m)
        Dim temperature_medie_comuni As Double() = ClGlobal.prog.Comune_Temperatura_MediaMensile_CALCOLO
        Dim puntoB As New WW.Math.Point2D(temperature_medie_comuni.Max(), DeltaX * temperature_medie_comuni.Max() + Q)
        Dim puntoA1 As New WW.Math.Point2D(0, Q)
        Dim min As Double = Double.MaxValue
        Dim max As Double = Double.MinValue
        ' Mode 0 draws the heating design line from TRif to its zero crossing, plus plottaPot's
        ' construction lines; min and max collect the endpoint powers for the Y range.
        If curva = 0 Then
            plottaPot(ChartControl1, Estremo1)

            Dim datiProgRisc As New Syncfusion.Windows.Forms.Chart.ChartSeries

            datiProgRisc.Name = "FIRMA DI PROGETTO RISC"
            datiProgRisc.PointsToolTipFormat = "{0}"
            datiProgRisc.Style.Border.Width = 3
            datiProgRisc.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            datiProgRisc.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            datiProgRisc.Text = datiProgRisc.Name

            datiProgRisc.Points.Add(Estremo1.X, Estremo1.Y)
            datiProgRisc.Points.Add(Estremo2.X, Estremo2.Y)
            datiProgRisc.Style.Interior = b

            diagramma.Series.Add(datiProgRisc)
            If Estremo1.Y > max Then max = Estremo1.Y
            If Estremo1.Y < min Then min = Estremo1.Y
            If Estremo2.Y > max Then max = Estremo2.Y
            If Estremo2.Y < min Then min = Estremo2.Y
        End If
        If curva = 1 Then
            Dim datiProgAcs As New Syncfusion.Windows.Forms.Chart.ChartSeries

            datiProgAcs.Name = "FIRMA DI PROGETTO ACS"
            datiProgAcs.PointsToolTipFormat = "{0}"
            datiProgAcs.Style.Border.Width = 3
            datiProgAcs.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            datiProgAcs.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            datiProgAcs.Text = datiProgAcs.Name

            datiProgAcs.Points.Add(puntoA1.X, puntoA1.Y)
            datiProgAcs.Points.Add(puntoB.X, puntoB.Y)

            datiProgAcs.Style.Interior = bh

            diagramma.Series.Add(datiProgAcs)
            If puntoA1.Y > max Then max = puntoA1.Y
            If puntoA1.Y < min Then min = puntoA1.Y
            If puntoB.Y > max Then max = puntoB.Y
            If puntoB.Y < min Then min = puntoB.Y
        End If
        ' In mode 2 both design lines are split at puntoA. Solid segments run from Estremo1 to
        ' puntoA for heating and from puntoA to puntoB for ACS; dashed TENDENZA segments continue
        ' to Estremo2 and back to puntoA1.
        If curva = 2 Then
            plottaPot(ChartControl1, Estremo1)

            Dim datiProgRisc As New Syncfusion.Windows.Forms.Chart.ChartSeries
            datiProgRisc.Name = "FIRMA DI PROGETTO RISC"
            datiProgRisc.PointsToolTipFormat = "{0}"
            datiProgRisc.Style.Border.Width = 3
            datiProgRisc.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            datiProgRisc.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            datiProgRisc.Text = datiProgRisc.Name

            datiProgRisc.Points.Add(Estremo1.X, Estremo1.Y)
            datiProgRisc.Points.Add(puntoA.X, puntoA.Y)

            datiProgRisc.Style.Interior = b

            diagramma.Series.Add(datiProgRisc)

            Dim TendenzaRisc As New Syncfusion.Windows.Forms.Chart.ChartSeries

            TendenzaRisc.Name = "TENDENZA RISC"
            TendenzaRisc.PointsToolTipFormat = "{0}"
            TendenzaRisc.Style.Border.Width = 3
            TendenzaRisc.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
            TendenzaRisc.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            TendenzaRisc.Text = TendenzaRisc.Name

            TendenzaRisc.Points.Add(puntoA.X, puntoA.Y)
            TendenzaRisc.Points.Add(Estremo2.X, Estremo2.Y)

            TendenzaRisc.Style.Interior = b

            diagramma.Series.Add(TendenzaRisc)
            Dim datiProgAcs As New Syncfusion.Windows.Forms.Chart.ChartSeries

            datiProgAcs.Name = "FIRMA DI PROGETTO ACS"
            datiProgAcs.PointsToolTipFormat = "{0}"
            datiProgAcs.Style.Border.Width = 3
            datiProgAcs.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            datiProgAcs.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            datiProgAcs.Text = datiProgAcs.Name

            datiProgAcs.Points.Add(puntoA.X, puntoA.Y)
            datiProgAcs.Points.Add(puntoB.X, puntoB.Y)

            datiProgAcs.Style.Interior = bh

            diagramma.Series.Add(datiProgAcs)

            Dim tendenzaAcs As New Syncfusion.Windows.Forms.Chart.ChartSeries

            tendenzaAcs.Name = "TENDENZA ACS"
            tendenzaAcs.PointsToolTipFormat = "{0}"
            tendenzaAcs.Style.Border.Width = 3
            tendenzaAcs.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
            tendenzaAcs.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            tendenzaAcs.Text = tendenzaAcs.Name

            tendenzaAcs.Points.Add(puntoA1.X, puntoA1.Y)
            tendenzaAcs.Points.Add(puntoA.X, puntoA.Y)

            tendenzaAcs.Style.Interior = bh

            diagramma.Series.Add(tendenzaAcs)
            If Estremo1.Y > max Then max = Estremo1.Y
            If Estremo1.Y < min Then min = Estremo1.Y
            If puntoA.Y > max Then max = puntoA.Y
            If puntoA.Y < min Then min = puntoA.Y
            If puntoB.Y > max Then max = puntoB.Y
            If puntoB.Y < min Then min = puntoB.Y
            If puntoA1.Y > max Then max = puntoA1.Y
            If puntoA1.Y < min Then min = puntoA1.Y
            If Estremo2.Y > max Then max = Estremo2.Y
            If Estremo2.Y < min Then min = Estremo2.Y
        End If
        ' The minimum is reduced and the maximum raised by 10% of their own values, so a maximum
        ' of 10 becomes 11 and a minimum of 0, reached whenever Estremo2 is plotted, stays 0. The
        ' interval splits the range into ten steps.
        diagramma.PrimaryYAxis.Range.Min = min - min * 0.1
        diagramma.PrimaryYAxis.Range.Max = max + max * 0.1
        diagramma.PrimaryYAxis.Range.Interval = (diagramma.PrimaryYAxis.Range.Max - diagramma.PrimaryYAxis.Range.Min) / 10

        'puntini risc
        Dim DurataUnitaImm(11) As Double
        Dim QhND(11) As Double
        Dim QwND(11) As Double
        Dim DurataUnitaImmW(11) As Double

        ' The ACS values are fetched here only for mode 2; the ACS block further down fetches them
        ' again for itself.
        QhND = GetFirmaDiProgetto(DurataUnitaImm)
        If curva = 2 Then QwND = GetFirmaDiProgettoW(DurataUnitaImmW)

        Dim dimensione As New System.Drawing.Size(7, 7)

        Dim do2013ConsumoSymb As New Syncfusion.Windows.Forms.Chart.ChartSeries
        ' Monthly heating design points, skipped in mode 1. Months without heating need are left
        ' out, and in mode 2 each point adds the ACS value, matching what dammiEquazione fitted.
        ' The running sums filled here are reset at the start of each year's fit below.
        If curva <> 1 Then
            do2013ConsumoSymb.Name = "DATI RISC"
            do2013ConsumoSymb.PointsToolTipFormat = "{0}"
            do2013ConsumoSymb.Style.Border.Width = 3
            do2013ConsumoSymb.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            do2013ConsumoSymb.Type = CType(3, Syncfusion.Windows.Forms.Chart.ChartSeriesType)
            do2013ConsumoSymb.Text = do2013ConsumoSymb.Name
            Dim MinT As Single = Single.MaxValue
            Dim MaxT As Single = Single.MinValue
            Dim Temp As Single
            Dim B2C As Double
            Dim BI As BrushInfo

            For i As Double = 0 To 11
                If QhND(i) = 0 Then Continue For
                Temp = ClGlobal.prog.Comune_Temperatura_MediaMensile_CALCOLO(i)
                MinT = System.Math.Min(MinT, Temp)
                MaxT = System.Math.Max(MaxT, Temp)

                Select Case curva
                    Case 0
                        Durata = QhND(i) / (86.4 * DurataUnitaImm(i))
                    Case 1
                    Case 2
                        Durata = QhND(i) / (86.4 * DurataUnitaImm(i))
                        Dim durataW As Double = QwND(i) / (86.4 * DurataUnitaImmW(i))
                        Durata += durataW
                End Select

                do2013ConsumoSymb.Points.Add(CDbl(Temp), Durata)
                do2013ConsumoSymb.Style.Interior = b
                do2013ConsumoSymb.Style.Symbol = New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo
                do2013ConsumoSymb.Style.Symbol.Shape = CType(10, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                do2013ConsumoSymb.Style.Symbol.Color = b.ForeColor
                do2013ConsumoSymb.Style.Symbol.Border.Color = b.ForeColor
                do2013ConsumoSymb.Style.Symbol.Border.Width = 2
                do2013ConsumoSymb.Style.Symbol.Size = dimensione

                Bi3 += Temp * Durata
                Bi4 += Temp
                CC += Durata
                TRE_CC += Temp ^ 2
                mediaT += Temp
                mediaP += Durata
                annoB += 1
            Next

            If MaxT < 20 Then MaxT = 20
            If MinT > ClGlobal.prog.istanzaComune.TRif Then MinT = CSng(ClGlobal.prog.istanzaComune.TRif)
            mediaT = mediaT / annoB
            mediaP = mediaP / annoB

            B2C = annoB * TRE_CC - System.Math.Pow(Bi4, 2)
            If B2C <> 0 Then
                coeffAng = (annoB * Bi3 - Bi4 * CC) / B2C
            End If
            intercetta = (CC * TRE_CC - Bi4 * Bi3) / B2C
            diagramma.Series.Add(do2013ConsumoSymb)

            'retta risc
            diagramma.PrimaryXAxis.Labels.Clear()
            ' Years come from the end dates of rows whose mean temperature and column 10 are
            ' numeric, in grid order, so the first year met gets the first colour and shape.
            Dim anni As New List(Of Integer)
            For y As Double = 1 To gridLetture.RowCount
                If Not IsNumeric(gridLetture(y, 7).Text) OrElse Not IsNumeric(gridLetture(y, 10).Text) Then Continue For
                Dim pr As Date = CDate(gridLetture(y, 2).CellValue)
                If Not anni.Contains(pr.Year) Then anni.Add(pr.Year)
            Next
            For Each annown As Integer In anni
                BI = br(col)
                col += 1
                Bi3 = 0
                Bi4 = 0
                CC = 0
                TRE_CC = 0
                mediaT = 0
                mediaP = 0
                annoB = 0
                Dim datiConsumoAnno As New Syncfusion.Windows.Forms.Chart.ChartSeries

                datiConsumoAnno.Name = annown.ToString
                datiConsumoAnno.PointsToolTipFormat = annown & ": {4} kWh/m²"


                For y As Double = 1 To gridLetture.RowCount
                    If Not IsNumeric(gridLetture(y, 7).Text) OrElse Not IsNumeric(gridLetture(y, 10).Text) Then Continue For
                    Dim pr As Date = CDate(gridLetture(y, 2).CellValue)
                    If Not pr.Year = annown Then Continue For
                    Temp = CSng(gridLetture(y, 7).CellValue)
                    Durata = CDbl(gridLetture(y, 10).CellValue)
                    datiConsumoAnno.Points.Add(CDbl(Temp), Durata)
                    datiConsumoAnno.Style.Interior = BI
                    datiConsumoAnno.Style.Symbol = New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo
                    datiConsumoAnno.Style.Symbol.Color = BI.BackColor
                    datiConsumoAnno.Style.Symbol.Border.Color = BI.BackColor
                    datiConsumoAnno.Style.Symbol.Border.Width = 2
                    datiConsumoAnno.Style.Symbol.Size = dimensione
                    Select Case col
                        Case 1
                            datiConsumoAnno.Style.Symbol.Shape = CType(7, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 2
                            datiConsumoAnno.Style.Symbol.Shape = CType(3, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 3
                            datiConsumoAnno.Style.Symbol.Shape = CType(11, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 4
                            datiConsumoAnno.Style.Symbol.Shape = CType(8, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 5
                            datiConsumoAnno.Style.Symbol.Shape = CType(9, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 6
                            datiConsumoAnno.Style.Symbol.Shape = CType(4, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                    End Select
                    Bi3 += Temp * Durata
                    Bi4 += Temp
                    CC += Durata
                    TRE_CC += Temp ^ 2
                    mediaT += Temp
                    mediaP += Durata
                    annoB += 1
                    MinT = System.Math.Min(MinT, Temp)
                    MaxT = System.Math.Max(MaxT, Temp)
                Next
                datiConsumoAnno.Style.Interior = BI
                datiConsumoAnno.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                datiConsumoAnno.Type = CType(3, Syncfusion.Windows.Forms.Chart.ChartSeriesType)
                datiConsumoAnno.Text = datiConsumoAnno.Name

                datiConsumoAnno.Style.Border.Width = 2
                diagramma.Series.Add(datiConsumoAnno)

                ' The per-year slope uses the same least-squares formula, and the intercept is
                ' written as mean power minus slope × mean temperature, which gives the same
                ' value. A year with one reading, or with all readings at one temperature, leaves
                ' B2C at 0, so the slope from the previous fit stays in place.
                mediaT = mediaT / annoB
                mediaP = mediaP / annoB

                B2C = annoB * TRE_CC - System.Math.Pow(Bi4, 2)
                If B2C <> 0 Then
                    coeffAng = (annoB * Bi3 - Bi4 * CC) / B2C
                End If
                intercetta = mediaP - coeffAng * mediaT
                Dim retta As New Syncfusion.Windows.Forms.Chart.ChartSeries

                retta.Name = annown.ToString
                retta.PointsToolTipFormat = "{0}"
                ' The year's trend line gets one point at each reading's mean temperature. If the
                ' slope is non-zero and the line reaches zero power at a positive temperature,
                ' that crossing is added as well: an intercept of 10 with slope −0.5 adds the
                ' point (20, 0).
                For x As Double = 1 To gridLetture.RowCount
                    If Not IsNumeric(gridLetture(x, 7).Text) Then Continue For
                    Dim pr As Date = CDate(gridLetture(x, 2).CellValue)
                    If Not pr.Year = annown Then Continue For
                    retta.Points.Add(CDbl(gridLetture(x, 7).CellValue), intercetta + coeffAng * CDbl(gridLetture(x, 7).CellValue))
                    retta.Style.Interior = BI
                Next
                If coeffAng <> 0 Then
                    Dim e As Double = -intercetta / coeffAng
                    If e > 0 Then
                        retta.Points.Add(e, 0)
                        retta.Style.Interior = BI
                    End If
                End If
                retta.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                retta.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
                retta.Text = retta.Name
                retta.Style.Border.Width = 3
                diagramma.Series.Add(retta)
            Next

            ' The X range spans the coldest to the warmest temperature seen, already widened to
            ' include TRif and at least 20 °C, with one extra degree on each side.
            diagramma.PrimaryXAxis.Range.Min = MinT - 1
            diagramma.PrimaryXAxis.Range.Max = MaxT + 1
            diagramma.Text = My.Resources.Firma_energetica.ToUpper
            diagramma.Titles(0).Margin = 0
            diagramma.Titles(0).Font = Programma.fontNuovo
            diagramma.Titles(0).ForeColor = Color.Black
            diagramma.Legend.Alignment = CType(1, Syncfusion.Windows.Forms.Chart.ChartAlignment)
            diagramma.Legend.Position = CType(1, Syncfusion.Windows.Forms.Chart.ChartDock)
            diagramma.Legend.Visible = True
            diagramma.Redraw(True)
        End If


        'puntini acs
        If curva <> 0 Then
            Bi3 = 0
            Bi4 = 0
            CC = 0
            TRE_CC = 0
            intercetta = 0
            coeffAng = 0
            mediaT = 0
            mediaP = 0
            ReDim QwND(11)
            ReDim DurataUnitaImmW(11)
            QwND = GetFirmaDiProgettoW(DurataUnitaImmW)
            annoB = 0
            Durata = 0
            Dim do2013ConsumoSymb2 As New Syncfusion.Windows.Forms.Chart.ChartSeries
            do2013ConsumoSymb2.Name = "DATI ACS"
            do2013ConsumoSymb2.PointsToolTipFormat = "{0}"
            do2013ConsumoSymb2.Style.Border.Width = 3
            do2013ConsumoSymb2.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            do2013ConsumoSymb2.Type = CType(3, Syncfusion.Windows.Forms.Chart.ChartSeriesType)
            do2013ConsumoSymb2.Text = do2013ConsumoSymb2.Name
            Dim MinT As Single = Single.MaxValue
            Dim MaxT As Single = Single.MinValue
            Dim Temp As Single
            Dim B2C As Double
            Dim BI As BrushInfo

            For i As Double = 0 To 11
                If QwND(i) = 0 Then Continue For
                If curva = 2 AndAlso QhND(i) <> 0 Then Continue For
                Temp = ClGlobal.prog.Comune_Temperatura_MediaMensile_CALCOLO(i)
                MinT = System.Math.Min(MinT, Temp)
                MaxT = System.Math.Max(MaxT, Temp)

                ' Daily power for the month is the ACS need divided by 86.4 times its days, which
                ' GetFirmaDiProgettoW sets to the calendar days of the month.
                Durata = QwND(i) / (86.4 * DurataUnitaImmW(i))
                do2013ConsumoSymb2.Points.Add(CDbl(Temp), Durata)
                do2013ConsumoSymb2.Style.Interior = bh

                do2013ConsumoSymb2.Style.Symbol = New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo
                do2013ConsumoSymb2.Style.Symbol.Shape = CType(10, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                do2013ConsumoSymb2.Style.Symbol.Color = bh.ForeColor
                do2013ConsumoSymb2.Style.Symbol.Border.Color = bh.ForeColor
                do2013ConsumoSymb2.Style.Symbol.Border.Width = 2
                do2013ConsumoSymb2.Style.Symbol.Size = dimensione

                Bi3 += Temp * Durata
                Bi4 += Temp
                CC += Durata
                TRE_CC += Temp ^ 2
                mediaT += Temp
                mediaP += Durata
                annoB += 1
            Next

            If MaxT < 20 Then MaxT = 20
            If MinT > ClGlobal.prog.istanzaComune.TRif Then MinT = CSng(ClGlobal.prog.istanzaComune.TRif)
            mediaT = mediaT / annoB
            mediaP = mediaP / annoB

            B2C = annoB * TRE_CC - System.Math.Pow(Bi4, 2)
            If B2C <> 0 Then coeffAng = (annoB * Bi3 - Bi4 * CC) / B2C
            intercetta = (CC * TRE_CC - Bi4 * Bi3) / B2C

            diagramma.Series.Add(do2013ConsumoSymb2)

            'retta acs
            diagramma.PrimaryXAxis.Labels.Clear()
            Dim anni As New List(Of Integer)
            For y As Double = 1 To gridLetture.RowCount
                If Not IsNumeric(gridLetture(y, 7).Text) OrElse Not IsNumeric(gridLetture(y, 10).Text) Then Continue For
                Dim pr As Date = CDate(gridLetture(y, 2).CellValue)
                If Not anni.Contains(pr.Year) Then anni.Add(pr.Year)
            Next
            ' Repeats the heating block's per-year series and trend lines with its own counter
            ' colW. Both counters start at 0 over the same year list, so in mode 2 a year gets the
            ' same colour and shape in both blocks.
            For Each anno As Integer In anni
                BI = br(colW)
                colW += 1

                Bi3 = 0
                Bi4 = 0
                CC = 0
                TRE_CC = 0
                mediaT = 0
                mediaP = 0
                annoB = 0
                Dim datiConsumoAnno As New Syncfusion.Windows.Forms.Chart.ChartSeries

                datiConsumoAnno.Name = anno.ToString
                datiConsumoAnno.PointsToolTipFormat = anno & ": {4} kWh/m²"


                For y As Double = 1 To gridLetture.RowCount
                    If Not IsNumeric(gridLetture(y, 7).Text) OrElse Not IsNumeric(gridLetture(y, 10).Text) Then Continue For
                    Dim pr As Date = CDate(gridLetture(y, 2).CellValue)
                    If Not pr.Year = anno Then Continue For
                    Temp = CSng(gridLetture(y, 7).CellValue)
                    Durata = CDbl(gridLetture(y, 10).CellValue)
                    datiConsumoAnno.Points.Add(CDbl(Temp), Durata)
                    datiConsumoAnno.Style.Interior = BI

                    datiConsumoAnno.Style.Symbol = New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo
                    datiConsumoAnno.Style.Symbol.Color = BI.BackColor
                    datiConsumoAnno.Style.Symbol.Border.Color = BI.BackColor
                    datiConsumoAnno.Style.Symbol.Border.Width = 2
                    datiConsumoAnno.Style.Symbol.Size = dimensione

                    Select Case colW
                        Case 1
                            datiConsumoAnno.Style.Symbol.Shape = CType(7, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 2
                            datiConsumoAnno.Style.Symbol.Shape = CType(3, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 3
                            datiConsumoAnno.Style.Symbol.Shape = CType(11, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 4
                            datiConsumoAnno.Style.Symbol.Shape = CType(8, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 5
                            datiConsumoAnno.Style.Symbol.Shape = CType(9, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                        Case 6
                            datiConsumoAnno.Style.Symbol.Shape = CType(4, Syncfusion.Windows.Forms.Chart.ChartSymbolShape)
                    End Select
                    Bi3 += Temp * Durata
                    Bi4 += Temp
                    CC += Durata
                    TRE_CC += Temp ^ 2
                    mediaT += Temp
                    mediaP += Durata
                    annoB += 1
                    MinT = System.Math.Min(MinT, Temp)
                    MaxT = System.Math.Max(MaxT, Temp)
                Next

                datiConsumoAnno.Style.Interior = BI
                datiConsumoAnno.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                datiConsumoAnno.Type = CType(3, Syncfusion.Windows.Forms.Chart.ChartSeriesType)
                datiConsumoAnno.Text = datiConsumoAnno.Name
                datiConsumoAnno.Style.Border.Width = 2
                diagramma.Series.Add(datiConsumoAnno)
                mediaT = mediaT / annoB
                mediaP = mediaP / annoB

                B2C = annoB * TRE_CC - System.Math.Pow(Bi4, 2)
                If B2C <> 0 Then coeffAng = (annoB * Bi3 - Bi4 * CC) / B2C
                intercetta = mediaP - coeffAng * mediaT
                Dim retta As New Syncfusion.Windows.Forms.Chart.ChartSeries

                retta.Name = anno.ToString
                retta.PointsToolTipFormat = "{0}"
                For x As Double = 1 To gridLetture.RowCount
                    If Not IsNumeric(gridLetture(x, 7).Text) Then Continue For
                    Dim pr As Date = CDate(gridLetture(x, 2).CellValue)
                    If Not pr.Year = anno Then Continue For
                    retta.Points.Add(CDbl(gridLetture(x, 7).CellValue), intercetta + coeffAng * CDbl(gridLetture(x, 7).CellValue))
                    retta.Style.Interior = BI
                Next
                If coeffAng <> 0 Then
                    Dim e As Double = -intercetta / coeffAng
                    If e > 0 Then
                        retta.Points.Add(e, 0)
                        retta.Style.Interior = BI
                    End If
                End If
                retta.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                retta.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
                retta.Text = retta.Name
                retta.Style.Border.Width = 3
                diagramma.Series.Add(retta)
            Next

            diagramma.PrimaryXAxis.Range.Min = MinT - 1
            diagramma.PrimaryXAxis.Range.Max = MaxT + 1
            diagramma.Text = My.Resources.Firma_energetica.ToUpper
            diagramma.Titles(0).Margin = 0
            diagramma.Titles(0).Font = Programma.fontNuovo
            diagramma.Titles(0).ForeColor = Color.Black
            diagramma.Legend.Alignment = CType(1, Syncfusion.Windows.Forms.Chart.ChartAlignment)
            diagramma.Legend.Position = CType(1, Syncfusion.Windows.Forms.Chart.ChartDock)
            diagramma.Legend.Visible = True
            diagramma.Redraw(True)
        End If
        diagramma.Refresh()
    End Sub

    ''' <summary>
    ''' Sets the fixed axis look: fonts, colours, solid and dotted grid lines, number formats,
    ''' zooming on both axes and a Y axis starting at 0 with a step of 5. Grafici later overrides
    ''' the Y range and sets the X range on each drawing.
    ''' </summary>
    Private Shared Sub GraficiInit(ByVal diagramma As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next

        diagramma.EnableXZooming = True
        diagramma.EnableYZooming = True

        diagramma.PrimaryXAxis.ForeColor = Color.Black
        diagramma.PrimaryXAxis.Font = Programma.fontNuovo
        diagramma.PrimaryXAxis.LineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        diagramma.PrimaryXAxis.LineType.ForeColor = Color.Silver
        diagramma.PrimaryXAxis.TickLabelsDrawingMode = CType(1, Syncfusion.Windows.Forms.Chart.ChartAxisTickLabelDrawingMode)
        diagramma.PrimaryXAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        diagramma.PrimaryXAxis.GridLineType.ForeColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        diagramma.PrimaryXAxis.DrawMinorGrid = True
        diagramma.PrimaryXAxis.Range.Interval = 5
        diagramma.PrimaryXAxis.SmallTicksPerInterval = 1
        diagramma.PrimaryXAxis.PreferZero = True
        diagramma.PrimaryXAxis.MinorGridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        diagramma.PrimaryXAxis.MinorGridLineType.Width = 1
        diagramma.PrimaryXAxis.MinorGridLineType.ForeColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        diagramma.PrimaryXAxis.Format = "#,##0"

        diagramma.PrimaryYAxis.DrawMinorGrid = False
        diagramma.PrimaryYAxis.Range.Interval = 5
        diagramma.PrimaryYAxis.Range.Min = 0
        diagramma.PrimaryYAxis.RangeType = CType(0, Syncfusion.Windows.Forms.Chart.ChartAxisRangeType)
        diagramma.PrimaryYAxis.Format = "#,##0.00"
        diagramma.PrimaryYAxis.Font = Programma.fontNuovo
        diagramma.PrimaryYAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        diagramma.PrimaryYAxis.GridLineType.ForeColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        diagramma.PrimaryYAxis.ForeColor = Color.Black
        diagramma.PrimaryYAxis.LineType.ForeColor = Color.Silver
        diagramma.PrimaryYAxis.LineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

    End Sub


    ''' <summary>
    ''' Loads the saved results with clSalvataggio_Involucro_2013.CaricaDaXML. It sums the monthly
    ''' QH_nd and ggMeseRiscaldamento over all heated zones, returns the summed needs and puts into
    ''' durate the days averaged over zones; two zones with 31 and 29 days in January give 30. With
    ''' no zones the returned array is all zeros and durate is left unchanged, so heating fits and
    ''' heating points skip every month.
    ''' </summary>
    Private Function GetFirmaDiProgetto(ByRef durate() As Double) As Double()
        On Error Resume Next
        Dim temp1(11) As Single
        Dim NumeroUnitaIm As Integer
        Dim qh(11) As Double
        Dim tempsc(11) As Double
        Dim durs(11) As Single
        With New clSalvataggio_Involucro_2013(0, 0, ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, "", False, False, "", False)
            .CaricaDaXML()
            For i As Integer = 0 To .outINV_ZoneRiscaldate.Count - 1
                .outINV_ZoneRiscaldate.Item(i).outINV.risultatiH.QH_nd.CopyTo(temp1, 0)
                .outINV_ZoneRiscaldate.Item(i).outINV.ggMeseRiscaldamento.CopyTo(tempsc, 0)
                NumeroUnitaIm += 1
                For yy As Integer = 0 To 11
                    qh(yy) += temp1(yy)
                    durs(yy) += tempsc(yy)
                Next
            Next
        End With
        'tutte le temperature medie mensili sono ok. ora applico il coefficente di G rispetto all'intero anno
        'risultati.Qnd/365 * ggmese
        If NumeroUnitaIm Then
            ' The zone count is tested as a Boolean, so the averaging runs only when at least one
            ' zone was summed and never divides by zero.
            For i As Integer = 0 To 11
                durate(i) = durs(i) / NumeroUnitaIm
            Next
        End If
        Return qh
    End Function
    ''' <summary>
    ''' Draws a thin grey dash-dot construction series through (min(X, TRif) − 1, Y), (TRif, Y) and
    ''' (X, 0). Grafici passes the heating line at TRif: with TRif −5 and Y 12.5 the points are (−6,
    ''' 12.5), (−5, 12.5) and (−5, 0). The point is also stored as the label position for
    ''' ChartAreaPaint, and the legend's custom items are replaced with one hidden item.
    ''' </summary>
    Private Sub plottaPot(ByVal diagramma As ChartControl, ByVal puntoA As WW.Math.Point2D)
        On Error Resume Next
        Dim tetto As Double
        tetto = System.Math.Min(CDbl(puntoA.X), ClGlobal.prog.istanzaComune.TRif) - 1
        pLabelPotenzaX = puntoA.X
        pLabelPotenzaY = puntoA.Y
        pLabelTRifX = puntoA.X
        pLabelTRifY = 0

        Dim col As Color = Color.Gray
        Dim brush As New BrushInfo(GradientStyle.None, col, col)

        Dim lineeTRif As New Syncfusion.Windows.Forms.Chart.ChartSeries
        lineeTRif.Name = "LINEE COSTRUZIONE TRIF"
        lineeTRif.PointsToolTipFormat = "{0}"
        lineeTRif.Style.Border.Width = 1
        lineeTRif.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
        lineeTRif.Type = CType(23, Syncfusion.Windows.Forms.Chart.ChartSeriesType)
        lineeTRif.Text = lineeTRif.Name
        lineeTRif.Points.Add(tetto, puntoA.Y)
        lineeTRif.Points.Add(ClGlobal.prog.istanzaComune.TRif, puntoA.Y)
        lineeTRif.Points.Add(puntoA.X, 0)
        lineeTRif.Style.Interior = brush

        Dim legendacustom1 As New Syncfusion.Windows.Forms.Chart.ChartLegendItem
        legendacustom1.Visible = False
        diagramma.Legend.CustomItems = New Syncfusion.Windows.Forms.Chart.ChartLegendItem() {legendacustom1}

        diagramma.Series.Add(lineeTRif)
    End Sub
    ''' <summary>
    ''' Sums the monthly ACS need over all heated zones from the same saved results. A zone with
    ''' QwSpecificato uses its own Qwnd_mensile; otherwise its annual Qhw_2013 is spread over the
    ''' months in proportion to their days in a 365-day year. Example: an annual 3650 gives 310 for
    ''' January and 280 for February. durate receives each month's calendar days, because every zone
    ''' adds the same count and the total is divided by the number of zones.
    ''' </summary>
    Private Function GetFirmaDiProgettoW(ByRef durate() As Double) As Double()
        On Error Resume Next
        Dim temp1(11) As Double
        Dim DurataUnitaImm(11) As Double
        Dim temps(11) As Double
        Dim NumeroUnitaIm As Integer

        With New clSalvataggio_Involucro_2013(0, 0, ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, "", False, False, "", False)
            .CaricaDaXML()

            For i As Integer = 0 To .outINV_ZoneRiscaldate.Count - 1
                'quando si sceglie di farsi dare i mie dati
                If .outINV_ZoneRiscaldate.Item(i).QwSpecificato Then
                    .outINV_ZoneRiscaldate.Item(i).Qwnd_mensile.CopyTo(temp1, 0)
                Else
                    'quando si fa il calcolo
                    For j As Integer = 0 To 11
                        ' DaysInMonth uses the non-leap year 2010, so the twelve month shares add
                        ' up to exactly the annual value over 365 days.
                        temp1(j) = (.outINV_ZoneRiscaldate.Item(i).outINV.Qhw_2013 / 365) * Date.DaysInMonth(2010, j + 1)
                    Next
                End If
                NumeroUnitaIm += 1
                For yy As Integer = 0 To 11
                    temps(yy) += temp1(yy)
                    DurataUnitaImm(yy) += Date.DaysInMonth(2010, yy + 1)
                Next
            Next
        End With
        'tutte le temperature medie mensili sono ok. ora applico il coefficente di G rispetto all'intero anno
        'risultati.Qnd/365 * ggmese
        If NumeroUnitaIm Then
            For i As Integer = 0 To 11
                durate(i) = DurataUnitaImm(i) / NumeroUnitaIm
            Next

        End If
        Return temps
    End Function
    ''' <summary>
    ''' Recalculates, writes the grid back into the consumption collection, then redraws, so every
    ''' redraw also stores the readings, except from the grid emptied in calculation mode.
    ''' </summary>
    Private Sub Grafico()
        ' Calcola runs before Registra so the derived columns are current when they are copied
        ' into the collection.
        Calcola()
        If Not chiamatoDaCalcolo OrElse gridLetture.RowCount > 0 Then Registra()
        Grafici(ChartControl1)
    End Sub
    ''' <summary>
    ''' Lets the user confirm the options in frmStampaFirma and makes sure the chart is drawn, then
    ''' saves it as firmaenergetica.jpg in the temp folder. It loads the firmaenergetica.doc
    ''' template into TextControl1 and replaces its application fields by name with address data,
    ''' fuel, method, area, date, the chart image and a readings table. The result is saved as
    ''' FirmaEnergetica.doc in the temp folder and opened; cancelling the dialog does nothing.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next
        Dim form As New frmStampaFirma
        If form.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' Switching to tab 1 raises TabControlAdv1_SelectedIndexChanged, which runs Grafico, and
        ' DoEvents lets the chart repaint before SaveImage. When tab 1 is already current, the
        ' redraw is called directly.
        If TabControlAdv1.SelectedIndex <> 1 Then
            TabControlAdv1.SelectedIndex = 1
            System.Windows.Forms.Application.DoEvents()
        Else
            Grafico()
        End If
        Dim Fname As String = Path.Combine(pFolderTemp, "firmaenergetica.jpg")
        ChartControl1.SaveImage(Fname)

        Dim loadSettings = New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

        On Error Resume Next
        Dim Fastfile As String = System.IO.Path.Combine(Programma.Folder_Templates(), "firmaenergetica.doc")
        TextControl1.Text = ""
        ' The text control is made visible, but positioned beyond the control's right edge while
        ' the template is loaded and filled, and it is hidden again at the end.
        TextControl1.Left = Me.Width + 20
        TextControl1.Visible = True

        Dim i2 As Integer
        ' Only fields starting at or after this selection start, taken after the text was emptied,
        ' are replaced.
        i2 = TextControl1.Selection.Start
        ' The template path built above ends in .doc, so the MSWord stream type is used; the
        ' WordprocessingML branch applies only to a .docx name.
        If Fastfile.ToLower.EndsWith(".docx") Then
            TextControl1.Selection.Load(Fastfile, TXTextControl.StreamType.WordprocessingML, loadSettings)
        Else
            TextControl1.Selection.Load(Fastfile, TXTextControl.StreamType.MSWord, loadSettings)
        End If
        Dim Q1 As TXTextControl.ApplicationField
        'Sostituisco tutti i campi
        For Each Q1 In TextControl1.ApplicationFields
            If Q1.Start >= i2 Then
                ' Fields are matched on their first parameter in upper case, and fields with
                ' unknown names are left as they are.
                Select Case Q1.Parameters(0).ToUpper
                    Case "INDIRIZZO"
                        If chiamatoDaDiagnosi Then
                            ' Street and house number are joined with no separator, and the house
                            ' number comes from ClGlobal.prog in both modes. The CAP and the
                            ' province in brackets are added only when non-empty.
                            Q1.Text = pDiagnosi.Indirizzo & ClGlobal.prog.NCivico & ", " & IIf(pDiagnosi.CAP = "", "", pDiagnosi.CAP & " ") & pDiagnosi.Comune & IIf(pDiagnosi.Provincia = "", "", " (" & pDiagnosi.Provincia & ")")
                        Else
                            Q1.Text = ClGlobal.prog.Indirizzo & ClGlobal.prog.NCivico & ", " & IIf(ClGlobal.prog.istanzaComune.CAP = "", "", ClGlobal.prog.istanzaComune.CAP & " ") & ClGlobal.prog.Comune & IIf(ClGlobal.prog.istanzaComune.Provincia = "", "", " (" & ClGlobal.prog.istanzaComune.Provincia & ")")
                        End If
                    Case "PROGETTISTA"
                        Q1.Text = form.StringaAnagrafica
                    Case "INDIRIZZOIMPIANTO"
                        If chiamatoDaDiagnosi Then
                            Q1.Text = pDiagnosi.Indirizzo & ClGlobal.prog.NCivico
                        Else
                            Q1.Text = ClGlobal.prog.Indirizzo & ClGlobal.prog.NCivico
                        End If
                    Case "COMUNE"
                        If chiamatoDaDiagnosi Then
                            Q1.Text = pDiagnosi.Comune
                        Else
                            Q1.Text = ClGlobal.prog.Comune
                        End If
                    Case "PROVINCIA"
                        If chiamatoDaDiagnosi Then
                            Q1.Text = pDiagnosi.Provincia
                        Else
                            Q1.Text = ClGlobal.prog.istanzaComune.Provincia
                        End If
                    Case "DATA"
                        Q1.Text = Date.Now.ToShortDateString
                    Case "TIPOLOGIA"
                        Q1.Text = pProgettoCorrente.TipologiaCostruttiva
                    Case "COMBUSTIBILE"
                        If chiamatoDaDiagnosi Then
                            Q1.Text = pDiagnosi.Consumi.Combustibile
                        Else
                            Q1.Text = ClGlobal.edificio.Consumi.Combustibile
                        End If
                    Case "METODOMISURA"
                        If chiamatoDaDiagnosi Then
                            Q1.Text = pDiagnosi.Consumi.MetodoLettura
                        Else
                            Q1.Text = ClGlobal.edificio.Consumi.MetodoLettura
                        End If
                    Case "TMEDIARILEVATA"
                        If chiamatoDaDiagnosi Then
                            Q1.Text = pDiagnosi.Consumi.TMediaRilevata.ToString("N1")
                        Else
                            Q1.Text = ClGlobal.edificio.Consumi.TMediaRilevata.ToString("N1")
                        End If
                    Case "SUTILE"
                        Dim Sutile As Double
                        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                            ' The area is rounded to two decimals by formatting and parsing it
                            ' back, then formatted again with N2 for the field.
                            Sutile = CDbl(ClGlobal.edificio.Superficie_2013.ToString("N2"))
                        Else
                            Sutile = CDbl(ClGlobal.edificio.UnitàImmobiliari(0).Superficie_2013.ToString("N2"))
                        End If
                        Q1.Text = Sutile.ToString("N2")
                    Case "GRAFICOFIRMA".ToUpper
                        ' The chart image is inserted at the field's position, scaled by
                        ' percentuale, which aims its width at 80% of the page width after the
                        ' unit factors applied to W1 and W0. The temporary image is then deleted
                        ' and the field emptied; if SaveImage produced no file, the field stays
                        ' untouched.
                        If System.IO.File.Exists(Fname) Then
                            TextControl1.Selection.Start = Q1.Start
                            Dim immaginea As Image = Immagini.CaricaImmagine(Fname)
                            Dim W1 As Object = TextControl1.Sections.GetItem().Format.PageSize.Width 'width è già in cm
                            Dim W0 As Object = immaginea.Width * 0.026458 'Width è in pixel
                            Dim percentuale As Object = 100 * ((0.8 * (W1 * 0.0254)) / W0)
                            GestoreTxtControl.InserisciImmagine(TextControl1, Fname, True, percentuale, percentuale)
                            System.IO.File.Delete(Fname)
                            Q1.Text = ""
                        End If
                    Case "UMCONSUMO".ToUpper
                        If chiamatoDaDiagnosi Then
                            Q1.Text = pDiagnosi.Consumi.UMConsumo
                        Else
                            Q1.Text = ClGlobal.edificio.Consumi.UMConsumo
                        End If
                    ' The field is emptied and the input position set to it, so GetItem returns
                    ' the table there; its first data row is taken to be row 3. Count − 1 rows are
                    ' added after it so each reading gets a row, written in collection order.
                    ' Column 9 is energy divided by days × hours, or 0 when the duration is not
                    ' positive: 7440 kWh over 31 days at 24 hours gives 10.00.
                    Case "CONSUMI".ToUpper
                        Q1.Text = ""
                        TextControl1.InputPosition = New TXTextControl.InputPosition(Q1.Start)
                        Dim T As TXTextControl.Table = TextControl1.Tables.GetItem
                        Dim riga As Integer = 3

                        Dim coll As List(Of clConsumo)
                        If chiamatoDaDiagnosi Then
                            If pDiagnosi.Consumi.Count > 1 Then
                                T.Rows.Add(TXTextControl.TableAddPosition.After, pDiagnosi.Consumi.Count - 1)
                            End If
                            coll = pDiagnosi.Consumi
                        Else
                            If ClGlobal.edificio.Consumi.Count > 1 Then
                                T.Rows.Add(TXTextControl.TableAddPosition.After, ClGlobal.edificio.Consumi.Count - 1)
                            End If
                            coll = ClGlobal.edificio.Consumi
                        End If
                        For Each ris As clConsumo In coll
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 1, ris.Dal.ToShortDateString)
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 2, ris.Al.ToShortDateString)
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 3, ris.Durata.ToString("N0"))
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 4, ris.GradiGiorno.ToString("N0"))
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 5, ris.Consumo.ToString("N2"))
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 6, ris.EnergiaConsumata.ToString("N2"))
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 7, ris.TempMedia.ToString("N1"))
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 8, ris.Ore.ToString("N1"))
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Dim eee As Double = 0
                            If ris.Durata > 0 Then
                                eee = (ris.EnergiaConsumata / (ris.Durata * ris.Ore))
                            End If
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 9, eee.ToString("N2"))
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, T, riga, 10, ris.Note)
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            riga += 1
                        Next
                    Case Else
                End Select
            End If
        Next
        ' The footer is added before saving, and TextControl1 is hidden only after the file has
        ' been saved and opened.
        StampaGenerica.AggiungiPieDiPagina(TextControl1, False, True, Nothing)
        Dim NomeFileCorrente As String = Path.Combine(pFolderTemp, "FirmaEnergetica.doc")
        GestoreTxtControl.SalvaFile(TextControl1, NomeFileCorrente)
        StampaGenerica.ApriFile(NomeFileCorrente, False, False)
        TextControl1.Visible = False
    End Sub

    ''' <summary>
    ''' Draws boxed labels over the chart on every paint: the power and temperature at the point
    ''' stored by plottaPot, and the zero-crossing temperature of the heating line. When a visible
    ''' series named "FIRMA DI PROGETTO RAFF" exists, labels for its first two points are drawn too.
    ''' Chart values are converted to pixels with GetPointByValue, so the labels follow zoom and
    ''' resize.
    ''' </summary>
    Private Sub ChartControl1_ChartAreaPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl1.ChartAreaPaint
        On Error Resume Next
        If IsNothing(pLabelPotenzaX) Then Exit Sub
        Dim cc As New SolidBrush(CostantiColori.VERDE_CHIARISSIMO)
        Dim p As New Pen(CostantiColori.VERDE_CHIARO)
        Dim pt As Point = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(pLabelPotenzaX, pLabelPotenzaY))
        ' The 106 × 16 pixel power label sits 25 pixels above its point, with the text inset by 4
        ' and 2 pixels.
        pt.Y -= 25
        e.Graphics.FillRectangle(cc, pt.X, pt.Y, 106, 16)
        e.Graphics.DrawRectangle(p, pt.X, pt.Y, 106, 16)

        pt.X += 4
        pt.Y += 2
        e.Graphics.DrawString(pLabelPotenzaY.ToString("N2") & "kW/G ;" & pLabelTRifX.ToString("N1") & "°C", Programma.fontNuovoPiccolo, Brushes.Black, pt)

        Dim ptHx As Point
        If Not IsNothing(pLabelHX_X) Then
            ptHx = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(pLabelHX_X, pLabelHX_Y))
            ' A zero-crossing label less than 100 pixels from the left edge ends the paint here
            ' after the brush and pen are disposed, so any RAFF labels are skipped as well.
            If ptHx.X < 100 Then
                cc.Dispose()
                p.Dispose()
                Exit Sub
            End If
            ptHx.X -= 24
            ptHx.Y += 3
            e.Graphics.FillRectangle(cc, ptHx.X, ptHx.Y, 48, 16)
            e.Graphics.DrawRectangle(p, ptHx.X, ptHx.Y, 48, 16)
            ptHx.X += 4
            ptHx.Y += 2
            e.Graphics.DrawString(pLabelHX_X.ToString("N1") & "°C", Programma.fontNuovoPiccolo, Brushes.Black, ptHx)
        End If

        For i As Integer = 0 To ChartControl1.Series.Count - 1
            If ChartControl1.Series(i).Name = "FIRMA DI PROGETTO RAFF" Then
                If ChartControl1.Series(i).Visible = False Then Exit For
                Dim ptRaff As Point = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(ChartControl1.Series(i).Points(0).X, ChartControl1.Series(i).Points(0).YValues(0)))
                ptRaff.X -= 24
                ptRaff.Y += 3
                e.Graphics.FillRectangle(cc, ptRaff.X, ptRaff.Y, 48, 16)
                e.Graphics.DrawRectangle(p, ptRaff.X, ptRaff.Y, 48, 16)
                ptRaff.X += 4
                ptRaff.Y += 2
                e.Graphics.DrawString(ChartControl1.Series(i).Points(0).X.ToString("N1") & "°C", Programma.fontNuovoPiccolo, Brushes.Black, ptRaff)
                pt = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(ChartControl1.Series(i).Points(1).X, ChartControl1.Series(i).Points(1).YValues(0)))
                pt.X -= 50
                pt.Y -= 25
                e.Graphics.FillRectangle(cc, pt.X, pt.Y, 106, 16)
                e.Graphics.DrawRectangle(p, pt.X, pt.Y, 106, 16)

                pt.X += 4
                pt.Y += 2
                e.Graphics.DrawString(ChartControl1.Series(i).Points(1).YValues(0).ToString("N2") & "kW/G ;" & ChartControl1.Series(i).Points(1).X.ToString("N1") & "°C", Programma.fontNuovoPiccolo, Brushes.Black, pt)
                Exit For
            End If
        Next
        cc.Dispose()
        p.Dispose()
    End Sub


    ''' <summary>
    ''' Recomputes only the edited row. A date edit updates the duration and the auto degree days;
    ''' an edit of column 5 or 6 updates its partner, depending on which one is typed; then come the
    ''' daily averages over days × column 8 hours. Grafico at the end recalculates every row, saves
    ''' and redraws. Ignored while pEsci is True.
    ''' </summary>
    Private Sub gridLetture_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridLetture.CurrentCellEditingComplete
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim RigaDaModificare As Integer = gridLetture.CurrentCell.RowIndex
        Dim DurAPeriodoConGG As Integer  'riga gi*Durata

        DurAPeriodoConGG = CInt(DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(gridLetture(RigaDaModificare, 1).CellValue), CDate(gridLetture(RigaDaModificare, 2).CellValue)) + 1)
        Select Case gridLetture.CurrentCell.ColIndex
            Case 1, 2
                gridLetture(RigaDaModificare, 3).CellValue = DurAPeriodoConGG
                If DurAPeriodoConGG < 0 Then
                    gridLetture(RigaDaModificare, 3).BackColor = Color.Red
                Else
                    gridLetture(RigaDaModificare, 3).BackColor = Color.White
                End If
                'Riga GradiGiorno
                If chkGGAuto.Checked Then
                    'calcolo dei gradigiorno in automatico
                    Dim GG20 As Double
                    GG20 = 20.0R - gridLetture(RigaDaModificare, 6).CellValue
                    If GG20 < 0 Then GG20 = 0
                    gridLetture(RigaDaModificare, 4).CellValue = DurAPeriodoConGG * GG20
                End If
            Case 5
                'Riga Consumo 
                If chiamatoDaDiagnosi Then
                    ' Energy follows a consumption edit only while consumption is the typed
                    ' column; otherwise the edit changes nothing else.
                    If Not chkConoscoConsumoEnergia.Checked Then gridLetture(RigaDaModificare, 6).CellValue = Format(gridLetture(RigaDaModificare, 5).CellValue * pDiagnosi.Consumi.FattoreDiConversione, "0")
                Else
                    If Not chkConoscoConsumoEnergia.Checked Then gridLetture(RigaDaModificare, 6).CellValue = Format(gridLetture(RigaDaModificare, 5).CellValue * ClGlobal.edificio.Consumi.FattoreDiConversione, "0")
                End If
            Case 6
                If chiamatoDaDiagnosi Then
                    If chkConoscoConsumoEnergia.Checked Then
                        gridLetture(RigaDaModificare, 5).CellValue = Format(gridLetture(RigaDaModificare, 6).CellValue / pDiagnosi.Consumi.FattoreDiConversione, "0.00")
                    End If
                Else
                    If chkConoscoConsumoEnergia.Checked Then
                        gridLetture(RigaDaModificare, 5).CellValue = Format(gridLetture(RigaDaModificare, 6).CellValue / ClGlobal.edificio.Consumi.FattoreDiConversione, "0.00")
                    End If
                End If
        End Select

        'Riga Energia giornaliera
        DurAPeriodoConGG *= gridLetture(RigaDaModificare, 8).CellValue
        ' When days × hours is not positive, the row's averages keep their previous values.
        If DurAPeriodoConGG > 0 Then
            'Riga Consumo giornaliero
            gridLetture(RigaDaModificare, 9).CellValue = gridLetture(RigaDaModificare, 5).CellValue / DurAPeriodoConGG
            'Riga pot media giornaliera
            gridLetture(RigaDaModificare, 10).CellValue = gridLetture(RigaDaModificare, 6).CellValue / DurAPeriodoConGG
        End If
        Grafico()
    End Sub



    ''' <summary>
    ''' Toggling which of consumption and energy is typed only restyles the grid; values are
    ''' recalculated on the next Grafico call.
    ''' </summary>
    Private Sub chkConoscoConsumoEnergia_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConoscoConsumoEnergia.CheckedChanged
        If pEsci Then Exit Sub
        initGrid()
    End Sub

    Private Sub chkGGAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGGAuto.CheckedChanged
        If pEsci Then Exit Sub
        initGrid()
    End Sub

    ''' <summary>
    ''' Accepts either '.' or ',' as the decimal separator. When the typed key differs from
    ''' Programma.Sep_Dec, the key is swallowed, the configured separator is appended to the cell
    ''' text and the caret moves to the end. Example: with Sep_Dec "," typing '.' after "12" gives
    ''' "12,". The separator always goes at the end of the text, wherever the caret was.
    ''' </summary>
    Private Sub gridLetture_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridLetture.CurrentCellKeyPress
        On Error Resume Next
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                Dim rend As GridTextBoxCellRenderer = CType(gridLetture.CurrentCell.Renderer, GridTextBoxCellRenderer)
                rend.ControlText = rend.ControlText & Programma.Sep_Dec
                rend.TextBox.SelectionStart = rend.TextBox.TextLength
                rend.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the chosen fuel's PotereCalorificoInf as the conversion factor, falling back to 1 when
    ''' it is 0, so later divisions by the factor do not divide by zero. The consumption unit is
    ''' derived from the fuel's UM_Costo by dropping "€/" and writing m³, so "€/m3" becomes "m³",
    ''' and the energy unit is fixed at kWh. The derived column of every row is recomputed and
    ''' initGrid refreshes the headers; nothing is saved or redrawn until the next Grafico call.
    ''' </summary>
    Private Sub cmbCombustibile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCombustibile.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        On Error Resume Next
        Dim combustibile As clCombustibile = Me.cmbCombustibile.SelectedItem
        If combustibile Is Nothing Then Exit Sub
        Dim consumi As clConsumi
        If chiamatoDaDiagnosi Then
            consumi = pDiagnosi.Consumi
        Else
            consumi = ClGlobal.edificio.Consumi
        End If
        consumi.FattoreDiConversione = combustibile.PotereCalorificoInf
        If consumi.FattoreDiConversione = 0 Then consumi.FattoreDiConversione = 1
        consumi.UMConsumo = combustibile.UM_Costo.Replace("€/", "").Replace("m3", "m³")
        consumi.UMConsumoEnergia = "kWh"
        For i As Integer = 1 To gridLetture.RowCount
            If chkConoscoConsumoEnergia.Checked Then
                'correzione del consumo: a seconda del peso specifico (metodo 2)
                gridLetture(i, 5).CellValue = Format(gridLetture(i, 6).CellValue / consumi.FattoreDiConversione, "0.00")
            Else
                'correzione della energia: a seconda del peso specifico (metodo 2)
                gridLetture(i, 6).CellValue = Format(gridLetture(i, 5).CellValue * consumi.FattoreDiConversione, "0")
            End If
        Next

        initGrid()
    End Sub
    ''' <summary>
    ''' Selecting tab 1 recalculates, saves and redraws through Grafico; tab 0 and any other index
    ''' do nothing.
    ''' </summary>
    Private Sub TabControlAdv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlAdv1.SelectedIndexChanged
        Select Case TabControlAdv1.SelectedIndex
            Case 0 : Exit Sub
            Case 1 : Grafico()
        End Select
    End Sub

    Private Sub btnEsporta_GridCalcolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsporta_Firma.Click
        Esporta()
    End Sub
    Private Sub btnStampa_GridCalcolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa_Firma.Click
        Stampa()
    End Sub
    ''' <summary>
    ''' Asks before clearing only when readings exist; the stored collection follows on the next
    ''' Grafico call.
    ''' </summary>
    Private Sub btnNuova_Firma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuova_Firma.Click
        On Error Resume Next
        If HoLetture Then
            If MsgBox(My.Resources.Elimino_tutte_le_letture_regis, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If
        Nuovo()
    End Sub

    Private Sub btnAggiungi_Firma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi_Firma.Click
        Riga_Aggiungi()
    End Sub

    Private Sub btnDuplica_Firma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplica_Firma.Click
        Riga_Duplica()
    End Sub

    Private Sub btnElimina_Firma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina_Firma.Click
        Riga_Elimina()
    End Sub

    Private Sub btnImporta_Firma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta_Firma.Click
        ImportaDaBollette()
    End Sub

    ''' <summary>
    ''' Changing the curve mode only redraws the chart; the grid is not recalculated or saved.
    ''' </summary>
    Private Sub ComboBoxEx1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCurva.SelectedIndexChanged
        Grafici(ChartControl1)
    End Sub
    ''' <summary>
    ''' Index 1 shows the readings panel with its checkboxes and combos and hides the chart; any
    ''' other index shows the chart. cmbCurva is shown only together with the readings panel.
    ''' </summary>
    Private Sub cmbCosa_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCosa.SelectionChangeCommitted
        Dim Consumi As Boolean = (cmbCosa.SelectedIndex = 1)
        Me.PanelLetture.Visible = Consumi
        Me.PanelGrafico.Visible = Not Consumi
        Me.chkConoscoConsumoEnergia.Visible = Consumi
        Me.chkGGAuto.Visible = Consumi
        Me.cmbCurva.Visible = Consumi
        Me.cmbMetodoLettura.Visible = Consumi
        Me.cmbCombustibile.Visible = Consumi
    End Sub
End Class
