' Runs an editable grid of consumption readings for an energy signature. Each row is a period with
' a start and end date. From it the code works out the number of days, the degree days, the
' conversion between fuel and energy, and per-hour averages. Rows are loaded from and written back
' to one clConsumi collection: the one in the Diagnosi property when ChiamatoDaDiagnosi is set,
' and ClGlobal.edificio's otherwise. A host builds the control, assigns Diagnosi if needed and
' calls New_Load, which styles the grid and runs Mostra to fill it. Cell edits, deletions, bill
' imports and Nuovo then run Calcola to recompute and Registra to save, and raise Aggiornato;
' pEsci keeps the change handlers idle until initForm has finished.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports Syncfusion.Windows.Forms.Grid

''' <summary>
''' Grid columns by index: 1 start date, 2 end date, 3 days, 4 degree days, 5 fuel consumption, 6
''' energy, 7 mean temperature, 8 daily hours, 9 average consumption, 10 average power, 11 notes.
''' Row 0 holds the headers and data rows start at 1.
''' </summary>
Public Class ctrFirmaCombustibile

    ''' <summary>
    ''' Raised whenever the readings or the selected curve change, so the host can refresh what
    ''' depends on them; the control never handles it itself.
    ''' </summary>
    Public Event Aggiornato(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised by the print button; the control prints nothing itself and leaves that to the
    ''' handler.
    ''' </summary>
    Public Event Stampa(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Chooses the data source for every read and write: True uses pDiagnosi.Consumi, False uses
    ''' ClGlobal.edificio.Consumi. The constructor sets it before initForm reads it.
    ''' </summary>
    Public ChiamatoDaDiagnosi As Boolean
    ''' <summary>
    ''' Backing store for Diagnosi, read directly by the rest of the control.
    ''' </summary>
    Private Property pDiagnosi As clDiagnosi

    ''' <summary>
    ''' When ChiamatoDaDiagnosi is True, assign this before New_Load, because Mostra, Registra and
    ''' the unit headers all read pDiagnosi. While it is Nothing, Mostra loads no rows and Registra
    ''' returns without saving.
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
    ''' Nuovo!
    ''' </summary>
    ''' <param name="_ChiamatoDaDiagnosi"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _ChiamatoDaDiagnosi As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The flag must be stored before initForm, which uses it to pick the unit shown in the
        ' consumption headers.
        ChiamatoDaDiagnosi = _ChiamatoDaDiagnosi
        initForm()
    End Sub

    ''' <summary>
    ''' Setup the component
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initForm()
        ' Errors are skipped one statement at a time, so a failing step leaves its cell or style
        ' unchanged and setup still reaches the end, where pEsci is cleared.
        On Error Resume Next

        ToolStrip_Firma.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiattaSenzaRiquadro

        'Ridimensiono la griglia
        gridLetture.RowCount = 0
        'ridimensiono le righe e le colonne
        TERMOLOG.Strumenti.Griglia.initGriglia(gridLetture, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridLetture, CType(2, Syncfusion.GridHelperClasses.CustomCellTypes))

        ' Eleven data columns besides the row-header column 0, and no data rows until Mostra, an
        ' import or Riga_Aggiungi adds them.
        gridLetture.ColCount = 11
        gridLetture.RowCount = 0
        gridLetture.RowHeights(0) = gridLetture.DefaultRowHeight * 2

        gridLetture(0, 1).Text = My.Resources.Data_inizio
        gridLetture(0, 2).Text = My.Resources.Data_fine
        gridLetture(0, 3).Text = "GIORNI"
        gridLetture(0, 4).Text = My.Resources.Gradi_giorno & " " & My.Resources._GG
        ' The header unit comes from the same source the rows will use. initGrid later rebuilds
        ' the column 5 and 6 headers with both units, so these are only a first version.
        If ChiamatoDaDiagnosi Then
            gridLetture(0, 5).Text = My.Resources.Consumo0 & " [" & pDiagnosi.Consumi.UMConsumo & "]"
        Else
            gridLetture(0, 5).Text = My.Resources.Consumo0 & " [" & ClGlobal.edificio.Consumi.UMConsumo & "]"
        End If
        gridLetture(0, 6).Text = My.Resources.Energia_kWh
        gridLetture(0, 7).Text = My.Resources.T_media & " [°C]"
        gridLetture(0, 8).Text = My.Resources.h_acc & " [h]"
        If ChiamatoDaDiagnosi Then
            gridLetture(0, 9).Text = My.Resources.Consumo_medio_g & " [" & pDiagnosi.Consumi.UMConsumo & My.Resources._G
        Else
            gridLetture(0, 9).Text = My.Resources.Consumo_medio_g & " [" & ClGlobal.edificio.Consumi.UMConsumo & My.Resources._G
        End If
        gridLetture(0, 10).Text = "POTENZA [kWh]"
        gridLetture(0, 11).Text = "Note"

        ' Dates are left-aligned and the numeric columns 3 to 10 right-aligned; column 11, the
        ' notes, keeps the grid's default.
        gridLetture.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        gridLetture.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        gridLetture.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridLetture.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridLetture.ColStyles(5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridLetture.ColStyles(6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridLetture.ColStyles(7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridLetture.ColStyles(8).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridLetture.ColStyles(9).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridLetture.ColStyles(10).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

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

        ' Columns 1 and 2 are edited with a date picker and hold Date values shown as
        ' day/month/year; Calcola, MettiRighe and the edit handler read them back with CDate.
        gridLetture.ColStyles(1).CellType = "DateTimePicker"
        gridLetture.ColStyles(2).CellType = "DateTimePicker"

        gridLetture.ColStyles(1).CellValueType = GetType(Date)
        gridLetture.ColStyles(2).CellValueType = GetType(Date)

        gridLetture.ColStyles(1).Format = "dd/MM/yyyy"
        gridLetture.ColStyles(2).Format = "dd/MM/yyyy"
        ' Defaults for cells a new row has not been given: today for the dates and 0 for the
        ' numbers, so Calcola has a value to work with.
        gridLetture.ColStyles(1).CellValue = Now
        gridLetture.ColStyles(2).CellValue = Now

        gridLetture.ColStyles(3).CellValue = 0
        ' Days are always computed, so column 3 is static. Column 5 starts static here, but
        ' initGrid then sets columns 5 and 6 from chkConoscoConsumoEnergia.
        gridLetture.ColStyles(3).CellType = "Static"
        gridLetture.ColStyles(4).CellValue = 0
        gridLetture.ColStyles(5).CellValue = 0
        gridLetture.ColStyles(6).CellValue = 0
        gridLetture.ColStyles(7).CellValue = 0
        gridLetture.ColStyles(8).CellValue = 0
        gridLetture.ColStyles(9).CellValue = 0
        gridLetture.ColStyles(10).CellValue = 0

        ' Display formats: whole numbers for days, degree days and energy; two decimals for
        ' consumption and power; one decimal for temperature, hours and average consumption.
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
        gridLetture.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)


        gridLetture.Properties.ColHeaders = True

        TERMOLOG.Strumenti.Griglia.IntestazioneColonne(gridLetture)
        gridLetture.VScrollBehavior = CType(1, GridScrollbarMode)

        ' initGrid styles the columns from the two check boxes and inizializzaCombo fills the
        ' fixed lists. New_Load runs initGrid again once the data source is known.
        initGrid()
        inizializzaCombo()

        'In maiuscolo tutta la griglia
        For i = 1 To gridLetture.ColCount
            ' Upper-casing turns the unit into KWH, so the second line puts kWh back; initGrid
            ' repeats the same pair for columns 5 and 6.
            gridLetture(0, i).Text = gridLetture(0, i).Text.ToUpper()
            gridLetture(0, i).Text = gridLetture(0, i).Text.Replace("KWH", "kWh")
        Next

        gridLetture(0, 0).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigio220

        gridLetture.DefaultRowHeight = 26

        gridLetture.ThemeName = "Metro"
        gridLetture.ThemesEnabled = True
        Dim metroColors As Syncfusion.Windows.Forms.Grid.GridMetroColors = New Syncfusion.Windows.Forms.Grid.GridMetroColors()
        metroColors.HeaderBottomBorderColor = Color.FromArgb(235, 235, 235)
        gridLetture.SetMetroStyle(metroColors)

        ' Clearing pEsci last turns on the handlers for cell edits, check boxes and the fuel list.
        ' Until this point, any of their events raised during setup were ignored.
        pEsci = False
    End Sub

    Private Sub inizializzaCombo()
        On Error Resume Next
        ' Runs only once: if cmbCurva already has items, both lists stay as they are, so a later
        ' call cannot reset the user's choices.
        If cmbCurva.Items.Count > 0 Then Exit Sub

        cmbCurva.Items.Clear()
        cmbCurva.Items.Add("Riscaldamento - H")
        cmbCurva.Items.Add("ACS - W")
        cmbCurva.Items.Add("Riscaldamento + ACS - HW")
        ' Index 2 preselects the third entry, "Riscaldamento + ACS - HW".
        cmbCurva.SelectedIndex = 2

        cmbMetodoLettura.Items.Clear()
        ' Registra stores the reading method as text in the collection and Mostra restores it; the
        ' first entry is the default.
        cmbMetodoLettura.Items.AddRange(New String() {"Lettura contatore", "Lettura contacalorie"})
        cmbMetodoLettura.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Per sistemare il controllo, usato fuori dento la classe
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New_Load()
        ' Called by the host after Diagnosi is assigned. initGrid applies the header units for the
        ' now-known source, then Mostra loads the rows and, in turn, restyles and recalculates.
        initGrid()
        Mostra()
    End Sub

    ''' <summary>
    ''' Imposta lambiente grafico della griglia
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initGrid()
        ' Between BeginUpdate and EndUpdate the grid does not repaint, so the restyle appears in
        ' one step. Because errors are skipped, EndUpdate still runs even if an earlier step
        ' fails.
        On Error Resume Next
        gridLetture.BeginUpdate()

        ' Of consumption (5) and energy (6), the user types one and the other is derived. The
        ' typed column becomes a black TextBox on WhiteSmoke; the derived one a static RoyalBlue
        ' cell on white. Calcola, the edit handler and the fuel handler follow the same check box
        ' to choose the direction of the conversion.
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

        ' RoyalBlue text marks computed values, here the day count.
        gridLetture.ColStyles(3).TextColor = Color.RoyalBlue

        ' With automatic degree days, Calcola fills column 4 from the mean temperature and the
        ' cell cannot be edited; otherwise the user types it.
        If chkGGAuto.Checked Then
            gridLetture.ColStyles(4).TextColor = Color.RoyalBlue
            gridLetture.ColStyles(4).CellType = "Static"
            gridLetture.ColStyles(4).BackColor = Color.White
        Else
            gridLetture.ColStyles(4).TextColor = Color.Black
            gridLetture.ColStyles(4).CellType = "TextBox"
            gridLetture.ColStyles(4).BackColor = Color.WhiteSmoke
        End If

        ' WhiteSmoke marks the columns that are always typed: the dates, the mean temperature and
        ' the hours.
        gridLetture.ColStyles(1).BackColor = Color.WhiteSmoke
        gridLetture.ColStyles(2).BackColor = Color.WhiteSmoke
        gridLetture.ColStyles(7).BackColor = Color.WhiteSmoke
        gridLetture.ColStyles(8).BackColor = Color.WhiteSmoke

        '--------------------------------------------------------------
        ' Colore e formato del consumo
        '--------------------------------------------------------------
        gridLetture(0, 5).Text = My.Resources.Consumo0.ToUpper()
        ' Headers 5 and 6 are rebuilt from plain titles on each call. The units of the fuel
        ' currently selected therefore replace the old ones instead of being appended again.
        gridLetture(0, 6).Text = "ENERGIA"
        ' The unit suffixes come from the same source as the rows. If that source or its
        ' collection is Nothing, the headers keep just the plain titles.
        If ChiamatoDaDiagnosi Then
            If Not pDiagnosi Is Nothing AndAlso Not pDiagnosi.Consumi Is Nothing Then
                gridLetture(0, 5).Text = gridLetture(0, 5).Text & " [" & pDiagnosi.Consumi.UMConsumo & "]"
                gridLetture(0, 6).Text = gridLetture(0, 6).Text & " [" & pDiagnosi.Consumi.UMConsumoEnergia & "]"
            End If
        Else
            If Not ClGlobal.edificio Is Nothing AndAlso Not ClGlobal.edificio.Consumi Is Nothing Then
                gridLetture(0, 5).Text = gridLetture(0, 5).Text & " [" & ClGlobal.edificio.Consumi.UMConsumo & "]"
                gridLetture(0, 6).Text = gridLetture(0, 6).Text & " [" & ClGlobal.edificio.Consumi.UMConsumoEnergia & "]"
            End If
        End If
        gridLetture(0, 5).Text = gridLetture(0, 5).Text.ToUpper()
        gridLetture(0, 6).Text = gridLetture(0, 6).Text.ToUpper()
        gridLetture(0, 5).Text = gridLetture(0, 5).Text.Replace("KWH", "kWh")
        gridLetture(0, 6).Text = gridLetture(0, 6).Text.Replace("KWH", "kWh")

        '--------------------------------------------------------------
        ' Nascondi colonne
        '--------------------------------------------------------------
        gridLetture.HideCols(4) = True
        ' Degree days (4) and average consumption (9) are hidden but still filled by Calcola, and
        ' Registra still reads column 4, so hiding it does not drop it from the saved data.
        gridLetture.HideCols(9) = True


        '--------------------------------------------------------------
        ' Larghezza delle colonne
        '--------------------------------------------------------------
        SistemaLColonne()
        gridLetture.DefaultRowHeight = 30 'Ridimensiono le righe


        gridLetture.EndUpdate()
        gridLetture.Refresh()
    End Sub

    ''' <summary>
    ''' Gives each data column a fixed 120 pixels, column 10 gets 140, and the notes column takes
    ''' whatever width is left. The 8 × 120 = 960 subtracted below, plus the final −20, equals the
    ''' 980 pixels of the visible columns: seven of 120 (1–3 and 5–8) and column 10 at 140, since
    ''' columns 4 and 9 are hidden.
    ''' </summary>
    Private Sub SistemaLColonne()
        On Error Resume Next
        Dim max As Single = 120
        gridLetture.ColWidths(0) = 30
        gridLetture.ColWidths(1) = max
        gridLetture.ColWidths(2) = max
        gridLetture.ColWidths(3) = max
        gridLetture.ColWidths(4) = max
        gridLetture.ColWidths(5) = max
        gridLetture.ColWidths(6) = max
        gridLetture.ColWidths(7) = max
        gridLetture.ColWidths(8) = max
        gridLetture.ColWidths(9) = max
        gridLetture.ColWidths(10) = max + 20 'Potenza media
        ' Example: a grid 1500 wide with a 17-pixel scroll bar gives 1500 − 30 − 17 − 960 − 5 =
        ' 488, so the notes column gets 468.
        max = gridLetture.Width - gridLetture.ColWidths(0) - SystemInformation.VerticalScrollBarWidth - max * 8 - 5
        gridLetture.ColWidths(11) = max - 20 'Note
    End Sub

    ''' <summary>
    ''' Esegue i calcoli
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Calcola()
        ' Recomputes each row from its inputs in this order: days, degree days, the
        ' consumption/energy conversion, then the per-hour averages. The conversion factor comes
        ' from the active clConsumi, which cmbCombustibile_SelectedIndexChanged sets. Errors skip
        ' only the failing statement, so a cell whose value cannot be computed keeps its old
        ' content and the loop moves on.
        On Error Resume Next
        gridLetture.BeginUpdate()
        Dim Durata As Integer
        Dim GG As Double

        For r = 1 To gridLetture.RowCount
            ' Each row-header cell gets the same grey left border that initForm gives the header
            ' corner.
            gridLetture(r, 0).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigio220

            '-- Data inizio e Data fine
            If gridLetture(r, 1).Text <> "" AndAlso gridLetture(r, 2).Text <> "" Then
                ' Both ends are counted: a period from the 1st to the 31st of a month gives
                ' DateDiff 30 + 1 = 31 days. An end before the start gives a negative count,
                ' flagged red below. A missing date gives 0, which later suppresses the averages.
                Durata = DateDiff(DateInterval.Day, CDate(gridLetture(r, 1).CellValue), CDate(gridLetture(r, 2).CellValue)) + 1
            Else
                Durata = 0
            End If

            '-- Giorni
            gridLetture(r, 3).CellValue = Durata
            If Durata < 0 Then
                gridLetture(r, 3).BackColor = Color.Red
            Else
                gridLetture(r, 3).BackColor = Color.White
            End If

            '-- Gradi giorno
            If chkGGAuto.Checked Then
                ' Degree days use a 20 °C base on the mean temperature in column 7. A mean of 7 °C
                ' over 31 days gives (20 − 7) × 31 = 403; a mean above 20 gives 0, never a
                ' negative value.
                GG = 20.0 - gridLetture(r, 7).CellValue
                If GG < 0 Then GG = 0
                gridLetture(r, 4).CellValue = Durata * GG
            End If

            '-- Conversione da energia a combustibile a consumo
            '-- Se mi è stata passata l'energia calcolo il combustibile
            '-- Se mi è stato passato il combustibile calcolo l'energia
            If IsNumeric(gridLetture(r, 5).Text) OrElse IsNumeric(gridLetture(r, 6).Text) Then
                If ChiamatoDaDiagnosi Then
                    If chkConoscoConsumoEnergia.Checked Then
                        gridLetture(r, 5).CellValue = Format(gridLetture(r, 6).CellValue / pDiagnosi.Consumi.FattoreDiConversione, "0.00")
                    Else
                        gridLetture(r, 6).CellValue = Format(gridLetture(r, 5).CellValue * pDiagnosi.Consumi.FattoreDiConversione, "0")
                    End If
                Else
                    If chkConoscoConsumoEnergia.Checked Then
                        gridLetture(r, 5).CellValue = Format(gridLetture(r, 6).CellValue / ClGlobal.edificio.Consumi.FattoreDiConversione, "0.00")
                    Else
                        gridLetture(r, 6).CellValue = Format(gridLetture(r, 5).CellValue * ClGlobal.edificio.Consumi.FattoreDiConversione, "0")
                    End If
                End If
            End If

            ' Durata turns into hours of operation: 31 days × 24 h = 744. Without numeric hours it
            ' stays in days, so the averages below are then per day.
            If IsNumeric(gridLetture(r, 8).Text) Then
                Durata = Durata * gridLetture(r, 8).CellValue
            End If

            ' Averages are computed only for a positive duration: with 744 h, 1000 kWh gives 1000
            ' / 744 ≈ 1.34 in column 10. For a zero or negative duration, the previous averages
            ' remain in the cells.
            If Durata > 0 Then
                gridLetture(r, 9).CellValue = gridLetture(r, 5).CellValue / Durata
                gridLetture(r, 10).CellValue = gridLetture(r, 6).CellValue / Durata
            End If
        Next

        gridLetture.EndUpdate()
        gridLetture.Refresh()

        ' Widths are reapplied after the update so the notes column still fits the current grid
        ' width.
        SistemaLColonne()
    End Sub

    ''' <summary>
    ''' Writes the grid through the shared grid helper to "Firma energetica.xls" in the program's
    ''' project folder; any error is swallowed.
    ''' </summary>
    Public Sub Esporta()
        On Error Resume Next
        'Esporta la griglia
        TERMOLOG.Strumenti.Griglia.EsportaXLS(gridLetture, "Firma energetica.xls", TERMOLOG.Strumenti.Programma.Folder_Progetti(), False, True)
    End Sub

    ''' <summary>
    ''' Rebuilds the readings, after a confirmation, from the bills of the fuel category chosen in
    ''' cmbCombustibile. Each bill with a positive PercRISC becomes one row with its period,
    ''' consumption, derived energy, monthly mean temperature and 24 hours. The rows are then
    ''' separated by year, recalculated, saved with Registra and announced with Aggiornato.
    ''' </summary>
    Public Sub ImportaDaBollette()
        On Error Resume Next
        'Verifico se devo sostituire le letture esistenti
        If gridLetture.RowCount > 0 Then
            If MsgBox("Le letture correnti saranno eliminate. Continuo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If

        gridLetture.BeginUpdate()
        ' Existing rows are dropped here. A "No" answer exits before this point, so nothing is
        ' lost.
        gridLetture.RowCount = 0

        Dim Comb As clCombustibile = cmbCombustibile.SelectedItem
        ' If the box was checked, unchecking it fires chkConoscoConsumoEnergia_CheckedChanged.
        ' That restyles the grid so consumption is the typed column, which Calcola converts to
        ' energy.
        chkConoscoConsumoEnergia.Checked = False 'Per l'importazione non lo metto perchè viene calcolato a pezzi in funzione delle date d'inizio e fine
        Dim nrigaboll As Double
        Dim durata As Integer
        Dim bollette As clBollette = Nothing
        Dim mese As Integer

        ' Bills come from the diagnosis's per-category collections only when the control is called
        ' from a diagnosis on a project that is not dynamic. Otherwise, including dynamic
        ' projects, they come from ClGlobal.edificio.GetBolletta for the category.
        If ChiamatoDaDiagnosi And Not ClGlobal.prog.isDinamico Then
            Select Case Comb.Categoria
                Case clCombustibile.E_CATEGORIA.BIOMASSA_liquida_o_gassosa
                    bollette = pDiagnosi.BolletteBIOMASSA_liquida_o_gassosa

                Case clCombustibile.E_CATEGORIA.Biomassa_solida
                    bollette = pDiagnosi.BolletteBIOMASSA_solida

                Case clCombustibile.E_CATEGORIA.Carbone
                    bollette = pDiagnosi.BolletteCARBONE

                Case clCombustibile.E_CATEGORIA.Energia_elettrica
                    bollette = pDiagnosi.BolletteELETTRICITA

                Case clCombustibile.E_CATEGORIA.GASolio
                    bollette = pDiagnosi.BolletteGASOLIO

                Case clCombustibile.E_CATEGORIA.Gas_naturale
                    bollette = pDiagnosi.BolletteGAS

                Case clCombustibile.E_CATEGORIA.GPL
                    bollette = pDiagnosi.BolletteGPL

                Case clCombustibile.E_CATEGORIA.Olio_combustibile
                    bollette = pDiagnosi.BolletteOLIO

                Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                    bollette = pDiagnosi.BolletteRIFIUTI_SOLIDI_URBANI

                Case clCombustibile.E_CATEGORIA.TElERAFFRESCAMENTO
                    bollette = pDiagnosi.BolletteTELERAFFRESCAMENTO

                Case clCombustibile.E_CATEGORIA.TeleRISCALDAMENTO
                    bollette = pDiagnosi.BolletteTELERISCALDAMENTO
            End Select
        Else
            Select Case Comb.Categoria
                Case clCombustibile.E_CATEGORIA.BIOMASSA_liquida_o_gassosa
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.Biomassa_solida
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.Carbone
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.Energia_elettrica
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.GASolio
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.Gas_naturale
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.GPL
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.Olio_combustibile
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.TElERAFFRESCAMENTO
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")

                Case clCombustibile.E_CATEGORIA.TeleRISCALDAMENTO
                    bollette = ClGlobal.edificio.GetBolletta(Comb.Categoria, "")
            End Select
        End If

        ' Only bills with a heating share above zero are imported; the bill's Consumo is copied as
        ' it is.
        For n = 0 To bollette.Count - 1
            If bollette(n).PercRISC > 0 Then
                gridLetture.RowCount += 1
                gridLetture(gridLetture.RowCount, 1).CellValue = bollette(n).Dal
                gridLetture(gridLetture.RowCount, 2).CellValue = bollette(n).Al

                ' Zero-based month of the bill's start date, used as the index into the monthly
                ' mean temperatures of ClGlobal.prog: a bill starting in March gives 2. A bill
                ' spanning two months takes the temperature of its first month.
                mese = CDate(bollette(n).Dal).Month - 1

                gridLetture(gridLetture.RowCount, 5).CellValue = bollette(n).Consumo
                If ChiamatoDaDiagnosi Then
                    ' Energy uses the factor of the collection that Registra writes to, the same
                    ' one Calcola applies afterwards.
                    gridLetture(gridLetture.RowCount, 6).CellValue = bollette(n).Consumo * pDiagnosi.Consumi.FattoreDiConversione
                Else
                    gridLetture(gridLetture.RowCount, 6).CellValue = bollette(n).Consumo * ClGlobal.edificio.Consumi.FattoreDiConversione
                End If

                ' Same inclusive day count as Calcola, read back from the date cells just written.
                durata = DateDiff(DateInterval.Day, CDate(gridLetture(gridLetture.RowCount, 1).CellValue), CDate(gridLetture(gridLetture.RowCount, 2).CellValue)) + 1

                gridLetture(gridLetture.RowCount, 3).CellValue = durata
                gridLetture(gridLetture.RowCount, 7).CellValue = ClGlobal.prog.Comune_Temperatura_MediaMensile_CALCOLO(mese)

                ' Degree days as in Calcola: 20 °C minus the monthly mean, floored at 0, times the
                ' days.
                nrigaboll = 20 - gridLetture(gridLetture.RowCount, 7).CellValue
                If nrigaboll < 0 Then nrigaboll = 0
                gridLetture(gridLetture.RowCount, 4).CellValue = durata * nrigaboll

                gridLetture(gridLetture.RowCount, 8).CellValue = 24 ' Metto 24 h la periodicità giorno zero non funziona. Due giorni sono un periodo

                ' These are per-day averages for now. Calcola, run after the loop, multiplies the
                ' days by the 24 hours and replaces them with per-hour values.
                gridLetture(gridLetture.RowCount, 9).CellValue = gridLetture(gridLetture.RowCount, 5).CellValue / durata
                gridLetture(gridLetture.RowCount, 10).CellValue = gridLetture(gridLetture.RowCount, 6).CellValue / durata
            End If
        Next

        gridLetture.EndUpdate()

        ' Year separators are drawn before the forced recalculation and before saving.
        MettiRighe()

        '-- Forzo il calcolo
        gridLetture.Refresh()
        Calcola()

        ' Registra keeps only rows whose degree-day cell is numeric, and every imported row had
        ' one written above.
        Registra()

        RaiseEvent Aggiornato(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Draws a thicker grey line above the first row of each new year, grouping the readings by
    ''' year. A row's year is the later of its start and end years, and a cell that is not a date
    ''' keeps the previous row's value. The first row never gets a line because prevAnno starts at
    ''' 0. All row borders are reset first so old lines disappear after rows move.
    ''' </summary>
    Private Sub MettiRighe()
        On Error Resume Next
        Dim Bordo As New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(128, 128, 128), CType(4, GridBorderWeight))
        Dim Anno As Integer, prevAnno As Integer
        Dim dal As Date, al As Date

        gridLetture.BeginUpdate()

        For r = 1 To gridLetture.RowCount
            gridLetture.RowStyles(r).Borders.ResetAll()
            If IsDate(gridLetture(r, 1).CellValue) Then dal = CDate(gridLetture(r, 1).CellValue)
            If IsDate(gridLetture(r, 2).CellValue) Then al = CDate(gridLetture(r, 2).CellValue)

            ' A period that crosses the turn of a year counts toward the later year, so the line
            ' goes above that row and not above the next one.
            Anno = Math.Max(dal.Year, al.Year)
            If Anno <> prevAnno Then
                ' linea di separazione del nuovo anno
                If r > 0 AndAlso prevAnno Then
                    gridLetture.RowStyles(r).Borders.Top = Bordo
                End If
            End If
            prevAnno = Anno
        Next

        gridLetture.EndUpdate()
    End Sub

    ''' <summary>
    ''' Aggiunge una sola riga sotto la corrente nella griglia
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Riga_Aggiungi()
        ' Inserts an empty reading just after the current row, or at the end when no data row is
        ' current, and proposes the period that follows the latest end date in the grid. The new
        ' row is recalculated and the year lines redrawn, but it reaches the data collection only
        ' when Registra runs later, for example after a cell edit.
        On Error Resume Next
        Dim dUltima As Date = Nothing
        ' Scans every row, not just the one above, so the proposed period continues from the
        ' latest end date even when the row is inserted in the middle.
        For i = 1 To gridLetture.RowCount
            If IsDate(gridLetture(i, 2).CellValue) Then
                If dUltima < gridLetture(i, 2).CellValue Then dUltima = gridLetture(i, 2).CellValue
            End If
        Next

        ' When the current row is the header or there is none, riga becomes RowCount and the new
        ' row lands at the end; otherwise it goes just below the current row.
        Dim riga As Integer = gridLetture.CurrentCell.RowIndex
        If riga <= 0 Then riga = gridLetture.RowCount
        If riga > gridLetture.RowCount Then riga = gridLetture.RowCount

        riga += 1

        ' An empty grid has no row to insert after, so the first row is created by raising
        ' RowCount instead.
        If gridLetture.RowCount = 0 Then
            gridLetture.RowCount += 1
            riga = 1
        Else
            gridLetture.Rows.InsertRange(riga, 1)
        End If


        ' If no row holds a date, dUltima keeps its default and the new row keeps the column
        ' defaults of today. Otherwise, for a latest end day D, the new period runs from D + 1 to
        ' D + 30, thirty days counted inclusively.
        If dUltima <> Nothing Then
            gridLetture(riga, 1).CellValue = DateAdd(DateInterval.Day, 1, dUltima)
            gridLetture(riga, 2).CellValue = DateAdd(DateInterval.Day, 30, dUltima)
        End If

        ' Daily hours are copied from the row above when it has a positive value, so a series
        ' keeps the same operating hours; otherwise the row gets 24.
        If riga - 1 > 0 AndAlso gridLetture(riga - 1, 8).CellValue > 0 Then
            gridLetture(riga, 8).CellValue = gridLetture(riga - 1, 8).CellValue
        Else
            gridLetture(riga, 8).CellValue = 24 ' Metto 24 h la periodicità giorno zero non funziona. Due giorni sono un periodo
        End If

        gridLetture.CurrentCell.MoveTo(riga, 1)
        ' Calcola fills days, degree days and averages for the new row; MettiRighe then places the
        ' year line relative to its proposed dates.
        Calcola()
        MettiRighe()
        gridLetture.Refresh()
    End Sub

    ''' <summary>
    ''' Rimuove la riga selezionata
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Riga_Elimina()
        On Error Resume Next
        ' Deletes the current row after confirmation, with row 1 used when the header or nothing
        ' is current. It then recalculates, saves and notifies.
        Dim r As Integer = gridLetture.CurrentCell.RowIndex
        If r <= 0 Then r = 1
        If MsgBox(My.Resources.Attenzione_rimuovo_la_riga_n & r.ToString & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Eliminazione) = MsgBoxResult.No Then Exit Sub
        gridLetture.Rows.RemoveRange(r, r)
        gridLetture.CurrentCell.MoveTo(r, 1)

        Calcola()
        Registra()
        gridLetture.Refresh()
        RaiseEvent Aggiornato(Me, New System.EventArgs)
    End Sub

    Public Sub Riga_Duplica()
        ' Copies the current row into a new row directly below it. Riga_Aggiungi inserts at r + 1
        ' because r is the current row. The copy over every column then replaces the dates and
        ' hours it proposed. Like Riga_Aggiungi, it does not call Registra.
        Dim r As Integer = gridLetture.CurrentCell.RowIndex

        ' Row 0 is the header, and no selection gives 0 or less, so the user is asked to pick a
        ' data row first.
        If r <= 0 Then
            MsgBox(My.Resources.Seleziona_una_riga_da_duplicar, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Riga_Aggiungi()
        For c = 1 To gridLetture.ColCount
            gridLetture(r + 1, c).CellValue = gridLetture(r, c).CellValue
        Next

        Calcola()
        MettiRighe()
        gridLetture.Refresh()
    End Sub

    Public Sub sistemaControlli()
        ' Fills cmbCombustibile with the fuels used by the building, each passed through
        ' frmDiagnosi.sostituisciParametriCombustibile before being listed, and shows them by
        ' their Text property.
        cmbCombustibile.Items.Clear()

        Dim cColl As New clCollezioneCombustibili
        cColl.CaricaCombustibiliUsati(ClGlobal.edificio, True, False, ChiamatoDaDiagnosi)

        For Each c As clCombustibile In cColl
            frmDiagnosi.sostituisciParametriCombustibile(c)
        Next

        cmbCombustibile.Items.AddRange(cColl.ToArray())
        cmbCombustibile.DisplayMember = "Text"
        ' "Metano" is only a default that Mostra then overrides with the stored fuel. When it is
        ' in the list and pEsci is already False, selecting it runs
        ' cmbCombustibile_SelectedIndexChanged, which sets the conversion factor and units.
        cmbCombustibile.Text = "Metano"
    End Sub

    ''' <summary>
    ''' Copies the stored readings and settings into the grid and controls, then restyles and
    ''' recalculates. Columns 9 and 10 are not stored; Calcola derives them together with the days.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        sistemaControlli()

        If ChiamatoDaDiagnosi Then
            If Not pDiagnosi Is Nothing AndAlso Not pDiagnosi.Consumi Is Nothing Then
                gridLetture.BeginUpdate()
                ' The grid gets exactly one data row per stored reading; an empty collection
                ' leaves only the header.
                gridLetture.RowCount = pDiagnosi.Consumi.Count
                For i = 0 To pDiagnosi.Consumi.Count - 1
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

                ' The check boxes and fuel are restored after the rows. When their values change,
                ' the handlers restyle the grid, and the fuel handler also rewrites the conversion
                ' factor and recomputes column 5 or 6 of the rows just loaded.
                chkConoscoConsumoEnergia.Checked = pDiagnosi.Consumi.ConoscoEnergia
                chkGGAuto.Checked = pDiagnosi.Consumi.CalcolaGGAuto
                cmbMetodoLettura.Text = pDiagnosi.Consumi.MetodoLettura
                cmbCombustibile.Text = pDiagnosi.Consumi.Combustibile
            End If
        Else
            If Not ClGlobal.edificio Is Nothing AndAlso Not ClGlobal.edificio.Consumi Is Nothing Then
                gridLetture.BeginUpdate()
                gridLetture.RowCount = ClGlobal.edificio.Consumi.Count
                For i = 0 To ClGlobal.edificio.Consumi.Count - 1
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
            End If
        End If
        ' Restyle after the settings are restored, so the headers show the units now in the
        ' collection, then recalculate every row.
        initGrid()
        Calcola()

        RaiseEvent Aggiornato(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Replaces the whole collection with the grid rows. Rows whose degree-day cell is empty or not
    ''' numeric are skipped and so not saved. Days and averages are not stored, since Calcola
    ''' derives them again after loading. The check boxes, the reading method and the fuel name are
    ''' saved along with the rows. When the active source is Nothing, it returns without touching
    ''' anything.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If ChiamatoDaDiagnosi Then
            If pDiagnosi Is Nothing Then Exit Sub

            pDiagnosi.Consumi.Clear()
            For i = 1 To gridLetture.RowCount
                ' Column 4 is the filter: with automatic degree days Calcola fills it from the
                ' temperature, while with manual ones a row left without degree days is dropped on
                ' save.
                If gridLetture(i, 4).Text = "" OrElse Not IsNumeric(gridLetture(i, 4).CellValue) Then Continue For
                Dim clL As New clConsumo
                clL.Dal = gridLetture(i, 1).CellValue
                clL.Al = gridLetture(i, 2).CellValue
                clL.GradiGiorno = gridLetture(i, 4).CellValue
                clL.Consumo = gridLetture(i, 5).CellValue
                clL.EnergiaConsumata = gridLetture(i, 6).CellValue
                clL.TempMedia = gridLetture(i, 7).CellValue
                clL.Ore = gridLetture(i, 8).CellValue
                clL.Note = gridLetture(i, 11).CellValue
                pDiagnosi.Consumi.Add(clL)
            Next
            pDiagnosi.Consumi.ConoscoEnergia = chkConoscoConsumoEnergia.Checked
            pDiagnosi.Consumi.CalcolaGGAuto = chkGGAuto.Checked
            pDiagnosi.Consumi.MetodoLettura = cmbMetodoLettura.Text
            pDiagnosi.Consumi.Combustibile = cmbCombustibile.Text
        Else
            If ClGlobal.edificio Is Nothing Then Exit Sub

            ClGlobal.edificio.Consumi.Clear()
            For i = 1 To gridLetture.RowCount
                If gridLetture(i, 4).Text = "" OrElse Not IsNumeric(gridLetture(i, 4).CellValue) Then Continue For
                Dim clL As New clConsumo
                clL.Dal = gridLetture(i, 1).CellValue
                clL.Al = gridLetture(i, 2).CellValue
                clL.GradiGiorno = gridLetture(i, 4).CellValue
                clL.Consumo = gridLetture(i, 5).CellValue
                clL.EnergiaConsumata = gridLetture(i, 6).CellValue
                clL.TempMedia = gridLetture(i, 7).CellValue
                clL.Ore = gridLetture(i, 8).CellValue
                clL.Note = gridLetture(i, 11).CellValue
                ClGlobal.edificio.Consumi.Add(clL)
            Next
            ClGlobal.edificio.Consumi.ConoscoEnergia = chkConoscoConsumoEnergia.Checked
            ClGlobal.edificio.Consumi.CalcolaGGAuto = chkGGAuto.Checked
            ClGlobal.edificio.Consumi.MetodoLettura = cmbMetodoLettura.Text
            ClGlobal.edificio.Consumi.Combustibile = cmbCombustibile.Text
        End If
    End Sub

    ''' <summary>
    ''' Empties the grid and, through Registra, the stored collection, then notifies. The button
    ''' handler asks for confirmation, not this method.
    ''' </summary>
    Public Sub Nuovo()
        On Error Resume Next
        gridLetture.RowCount = 0
        Calcola()
        Registra()
        RaiseEvent Aggiornato(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' True from construction until initForm finishes. While it is True, the edit, check-box and
    ''' fuel handlers exit at once, so events raised while the controls are being set up neither
    ''' recalculate nor save.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' After a cell edit, updates the edited row's dependent values, then runs Calcola over all
    ''' rows, saves with Registra and raises Aggiornato.
    ''' </summary>
    Private Sub gridLetture_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridLetture.CurrentCellEditingComplete
        On Error Resume Next
        If pEsci Then Exit Sub

        Dim r As Integer = gridLetture.CurrentCell.RowIndex
        ' The day count is computed up front for any column, because the averages below need it
        ' even when neither date was edited.
        Dim durata As Integer = DateDiff(DateInterval.Day, CDate(gridLetture(r, 1).CellValue), CDate(gridLetture(r, 2).CellValue)) + 1

        Dim GG As Double
        Select Case gridLetture.CurrentCell.ColIndex
            ' A date edit refreshes the day count, with the red flag for a reversed period, and
            ' the degree days when they are automatic.
            Case 1, 2
                gridLetture(r, 3).CellValue = durata
                If durata < 0 Then
                    gridLetture(r, 3).BackColor = Color.Red
                Else
                    gridLetture(r, 3).BackColor = Color.White
                End If

                If chkGGAuto.Checked Then
                    GG = 20.0 - gridLetture(r, 6).CellValue
                    If GG < 0 Then GG = 0
                    gridLetture(r, 4).CellValue = durata * GG
                End If

            ' Consumption was typed, so energy is derived only when energy is not the typed
            ' column; case 6 handles the reverse direction.
            Case 5
                If ChiamatoDaDiagnosi Then
                    If Not chkConoscoConsumoEnergia.Checked Then
                        gridLetture(r, 6).CellValue = Format(gridLetture(r, 5).CellValue * pDiagnosi.Consumi.FattoreDiConversione, "0")
                    End If
                Else
                    If Not chkConoscoConsumoEnergia.Checked Then
                        gridLetture(r, 6).CellValue = Format(gridLetture(r, 5).CellValue * ClGlobal.edificio.Consumi.FattoreDiConversione, "0")
                    End If
                End If

            Case 6
                If ChiamatoDaDiagnosi Then
                    If chkConoscoConsumoEnergia.Checked Then
                        gridLetture(r, 5).CellValue = Format(gridLetture(r, 6).CellValue / pDiagnosi.Consumi.FattoreDiConversione, "0.00")
                    End If
                Else
                    If chkConoscoConsumoEnergia.Checked Then
                        gridLetture(r, 5).CellValue = Format(gridLetture(r, 6).CellValue / ClGlobal.edificio.Consumi.FattoreDiConversione, "0.00")
                    End If
                End If
        End Select

        ' Turns days into hours as Calcola does, e.g. 30 × 24 = 720, before the per-hour averages.
        durata = durata * gridLetture(r, 8).CellValue
        If durata > 0 Then
            gridLetture(r, 9).CellValue = gridLetture(r, 5).CellValue / durata
            gridLetture(r, 10).CellValue = gridLetture(r, 6).CellValue / durata
        End If

        ' The full recalculation then recomputes this row too, so its final values are the ones
        ' Calcola produces.
        Calcola()
        Registra()
        RaiseEvent Aggiornato(Me, New System.EventArgs)
    End Sub

    Private Sub chkConoscoConsumoEnergia_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConoscoConsumoEnergia.CheckedChanged
        ' Switching which of consumption or energy is typed only restyles the columns; the values
        ' follow at the next edit or fuel change.
        If pEsci Then Exit Sub
        initGrid()
    End Sub

    Private Sub chkGGAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGGAuto.CheckedChanged
        If pEsci Then Exit Sub
        initGrid()
    End Sub

    ''' <summary>
    ''' Lets either "." or "," act as the decimal separator. A key that differs from the program's
    ''' Sep_Dec is suppressed, and that separator is appended to the editor's text instead.
    ''' </summary>
    Private Sub gridLetture_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridLetture.CurrentCellKeyPress
        On Error Resume Next
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True 'Per non scriverlo
                Dim renderer As GridTextBoxCellRenderer = CType(gridLetture.CurrentCell.Renderer, GridTextBoxCellRenderer)
                ' The separator goes at the end of the text wherever the caret was: with "," as
                ' separator, typing "." after "12" gives "12,".
                renderer.ControlText = renderer.ControlText & TERMOLOG.Strumenti.Programma.Sep_Dec()
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the conversion factor and units of the active collection from the chosen fuel, then
    ''' recomputes the derived column of every row and the headers.
    ''' </summary>
    Private Sub cmbCombustibile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCombustibile.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then Exit Sub

        Dim c As clCombustibile = cmbCombustibile.SelectedItem
        If c Is Nothing Then Exit Sub

        Dim consumiClass As clConsumi
        If ChiamatoDaDiagnosi Then
            consumiClass = pDiagnosi.Consumi
        Else
            consumiClass = ClGlobal.edificio.Consumi
        End If

        ' The lower calorific value becomes the factor. A fuel with none gives 0, which is
        ' replaced by 1, so energy equals consumption and the divisions stay defined.
        consumiClass.FattoreDiConversione = c.PotereCalorificoInf
        If consumiClass.FattoreDiConversione = 0 Then consumiClass.FattoreDiConversione = 1
        ' The consumption unit comes from the fuel's cost unit with the "€/" prefix removed, so
        ' "€/m3" becomes "m³".
        consumiClass.UMConsumo = c.UM_Costo.Replace("€/", "")
        consumiClass.UMConsumo = consumiClass.UMConsumo.Replace("m3", "m³")
        consumiClass.UMConsumoEnergia = "kWh"

        ' Same direction rule as Calcola: the typed column stays and the other is recomputed with
        ' the new factor, e.g. 100 at factor 9.5 gives 950 kWh.
        For r = 1 To gridLetture.RowCount
            If chkConoscoConsumoEnergia.Checked Then
                gridLetture(r, 5).CellValue = Format(gridLetture(r, 6).CellValue / consumiClass.FattoreDiConversione, "0.00")
            Else
                gridLetture(r, 6).CellValue = Format(gridLetture(r, 5).CellValue * consumiClass.FattoreDiConversione, "0")
            End If
        Next

        '--------------------------------------------------------------
        ' Colore e formato del consumo
        '--------------------------------------------------------------
        initGrid()
    End Sub

    Private Sub btnEsporta_GridCalcolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsporta_Firma.Click
        Esporta()
    End Sub

    Private Sub btnStampa_GridCalcolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa_Firma.Click
        ' The host handles printing through this event.
        RaiseEvent Stampa(Me, New System.EventArgs)
    End Sub

    Private Sub btnNuova_Firma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuova_Firma.Click
        On Error Resume Next
        ' Asks before clearing only when rows exist; Nuovo then empties both the grid and the
        ' saved collection.
        If gridLetture.RowCount > 0 Then
            If MsgBox(My.Resources.Elimino_tutte_le_letture_regis, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then
                Exit Sub
            End If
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

    Private Sub ComboBoxEx1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCurva.SelectedIndexChanged
        ' The curve choice takes no part in this control's calculations; a change only notifies
        ' the host through Aggiornato.
        RaiseEvent Aggiornato(Me, New System.EventArgs)
    End Sub
End Class
