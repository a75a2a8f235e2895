' Shows a ten-year cost comparison between the current state and an intervention scenario, as a
' fixed grid and a chart. The user sets three inputs (incentive, fuel percentage, amortisation
' years). RisultatiSpesa writes them into the Scenario and recalculates, while MostraSpesa copies
' the Scenario's stored inputs back into the controls. Both then rebuild the grid and fill it from
' the Scenario's output. Finally they build the chart from the grid's own cell text. So the grid
' must be filled before VisualizzaGrafico runs, and Scenario must be set before either path does
' anything.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports LibraryEvidenzia
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing

Public Class ctrVAN

#Region "Enum"
    ''' <summary>
    ''' Column layout of the cost grid. The spacer columns separate three boxed blocks: label and
    ''' unit, ten year columns (ANNO_1 to ANNO_10 are 5 to 14, with the years in between left
    ''' unnamed), and the total.
    ''' </summary>
    Private Enum E_COLONNA_SPESA
        SPAZIO_INIZIO = 1            'Per evitare il quadrato nero in alto a sx della griglia
        VARIABILE = 2
        UM = 3
        SPAZIO_1 = 4
        ANNO_1 = 5                   'Stato di fatto, anno per anno, della spesa
        ANNO_10 = 14                  'Stato di fatto, anno per anno, della spesa
        SPAZIO_2 = 15
        TOT = 16
        SPAZIO_FINE = 17
    End Enum


    ''' <summary>
    ''' Row layout: the current state block (header plus fuel), a spacer row, then the intervention
    ''' block (header plus five rows).
    ''' </summary>
    Private Enum E_RIGA_SPESA
        SDF_INTESTAZIONE = 1
        SDF_COMBUSTIBILE = 2
        SPAZIO = 3
        SM_INTESTAZIONE = 4
        SM_COMBUSTIBILE = 5
        SM_RATE = 6
        SM_RECUPERO = 7
        SM_RISCALDAMENTO = 8
        SM_DIFFERENZA = 9
    End Enum

#End Region

#Region "Variabili"
    ''' <summary>
    ''' Must match the highest values of E_COLONNA_SPESA (17) and E_RIGA_SPESA (9), because the
    ''' loops and the grid size use these counts instead of the enums.
    ''' </summary>
    Dim nColonneTotaliSpesa As Integer = 17
    Dim nRigheTotaliSpesa As Integer = 9

    Private _Scenario As Archivi.Certificazione.Scenario
#End Region

#Region "Init"
    Public Sub New()
        ' Any failing statement here is skipped and construction continues, so a control can be
        ' left with its designer defaults.
        On Error Resume Next

        ' Chiamata necessaria alla finestra di progettazione
        InitializeComponent()

        ' Inizializzazione dei campi numerici
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtIncentivo, 100, 0, 0)
        Me.txtIncentivo.Value = 65

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtComb, 100, 2, 0)
        Me.txtComb.Value = 2.5

        ' Popolazione combo anni di ammortamento
        For i = 1 To 10
            Me.cmbAnni.Items.Add(i.ToString)
        Next
        Me.cmbAnni.Text = "5"

        ' inizializza il chart
        ChartVAN = New Strumenti.Chart.ctrChartJS
        ChartVAN.BackColor = Color.White
        ChartVAN.Name = "ChartVAN"
        Me.Controls.Add(ChartVAN)
        ChartVAN.Dock = DockStyle.Fill
        ChartVAN.BringToFront()

        Init()
    End Sub

    Public Property PercCombustibile() As Double
        Get
            Return Me.txtComb.Value
        End Get
        Set(ByVal value As Double)
            Me.txtComb.Value = value
        End Set
    End Property

    Public Property AnniAmmortamento() As Integer
        Get
            ' An empty combo gives 0. Any other text is converted implicitly to Integer.
            If Me.cmbAnni.Text = "" Then Return 0
            Return Me.cmbAnni.Text
        End Get
        Set(ByVal value As Integer)
            Me.cmbAnni.Text = value
        End Set
    End Property

    Public Property Incentivo() As Double
        Get
            Return Me.txtIncentivo.Value
        End Get
        Set(ByVal value As Double)
            Me.txtIncentivo.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Delegates to the chart's own creation state.
    ''' </summary>
    Public ReadOnly Property isCreated() As Boolean
        Get
            Return Me.ChartVAN.IsCreated
        End Get
    End Property

    Public Property Scenario As Archivi.Certificazione.Scenario
        Get
            Return _Scenario
        End Get
        Set(ByVal value As Archivi.Certificazione.Scenario)
            _Scenario = value
        End Set
    End Property
#End Region

#Region "Motodi griglia"
    ''' <summary>
    ''' Draws a block header row: bold and centred, dark borders on all four sides of every
    ''' non-spacer cell, and a light grey fill. The left dark border goes only on the first column
    ''' of each block (VARIABILE, ANNO_1, TOT), so each block is boxed separately.
    ''' </summary>
    Private Sub Grid_IntestazioneTabellaSpesa(ByVal riga As Integer, ByVal titolo As String)
        On Error Resume Next

        gridRis.RowStyles(riga).HorizontalAlignment = GridHorizontalAlignment.Center
        gridRis.RowStyles(riga).Font.Bold = True

        For nColonna As Integer = 1 To Me.nColonneTotaliSpesa
            If nColonna = E_COLONNA_SPESA.VARIABILE OrElse nColonna = E_COLONNA_SPESA.ANNO_1 OrElse nColonna = E_COLONNA_SPESA.TOT Then
                Strumenti.Griglia.RigaSinistraGrigioScuro(gridRis, riga, nColonna)
            End If
            If nColonna <> E_COLONNA_SPESA.SPAZIO_INIZIO AndAlso nColonna <> E_COLONNA_SPESA.SPAZIO_1 AndAlso nColonna <> E_COLONNA_SPESA.SPAZIO_2 AndAlso nColonna <> E_COLONNA_SPESA.SPAZIO_FINE Then
                Strumenti.Griglia.RigaDestraGrigioScuro(gridRis, riga, nColonna)
                Strumenti.Griglia.RigaSottoGrigioScuro(gridRis, riga, nColonna)
                Strumenti.Griglia.RigaSopraGrigioScuro(gridRis, riga, nColonna)

                Strumenti.Griglia.RiempimentoGrigioChiaro(gridRis, riga, nColonna)
                If nColonna = E_COLONNA_SPESA.VARIABILE Then
                    gridRis(riga, nColonna).Text = titolo
                ElseIf nColonna = E_COLONNA_SPESA.UM Then
                    gridRis(riga, nColonna).Text = My.Resources.Resources.Um
                ElseIf nColonna = E_COLONNA_SPESA.TOT Then
                    gridRis(riga, nColonna).Text = My.Resources.Resources.TOT
                Else
                    ' Only year columns reach this branch, so column 5 gets "1" and column 14 gets
                    ' "10", each followed by the year suffix resource.
                    gridRis(riga, nColonna).Text = (nColonna - 4).ToString + My.Resources.Resources._anno0
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes a block with a dark bottom border, as opposed to the grey separator drawn by
    ''' Grid_ChiudiRigaSpesa.
    ''' </summary>
    Private Sub Grid_ChiudiTabellaSpesa(ByVal riga As Integer)
        On Error Resume Next

        For nColonna As Integer = 1 To Me.nColonneTotaliSpesa
            If nColonna = E_COLONNA_SPESA.VARIABILE OrElse nColonna = E_COLONNA_SPESA.ANNO_1 OrElse nColonna = E_COLONNA_SPESA.TOT Then
                Strumenti.Griglia.RigaSinistraGrigioScuro(gridRis, riga, nColonna)
            End If
            If nColonna <> E_COLONNA_SPESA.SPAZIO_INIZIO AndAlso nColonna <> E_COLONNA_SPESA.SPAZIO_1 AndAlso nColonna <> E_COLONNA_SPESA.SPAZIO_2 AndAlso nColonna <> E_COLONNA_SPESA.SPAZIO_FINE Then
                Strumenti.Griglia.RigaDestraGrigioScuro(gridRis, riga, nColonna)
                Strumenti.Griglia.RigaSottoGrigioScuro(gridRis, riga, nColonna)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Separates rows inside a block with a lighter grey bottom line, while keeping the dark outer
    ''' left and right edges.
    ''' </summary>
    Private Sub Grid_ChiudiRigaSpesa(ByVal riga As Integer)
        On Error Resume Next

        For nColonna As Integer = 1 To Me.nColonneTotaliSpesa
            If nColonna = E_COLONNA_SPESA.VARIABILE OrElse nColonna = E_COLONNA_SPESA.ANNO_1 OrElse nColonna = E_COLONNA_SPESA.TOT Then
                Strumenti.Griglia.RigaSinistraGrigioScuro(gridRis, riga, nColonna)
            End If
            If nColonna <> E_COLONNA_SPESA.SPAZIO_INIZIO AndAlso nColonna <> E_COLONNA_SPESA.SPAZIO_1 AndAlso nColonna <> E_COLONNA_SPESA.SPAZIO_2 AndAlso nColonna <> E_COLONNA_SPESA.SPAZIO_FINE Then
                Strumenti.Griglia.RigaDestraGrigioScuro(gridRis, riga, nColonna)
                Strumenti.Griglia.RigaSottoGrigia(gridRis, riga, nColonna)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Spacer, label and unit columns have fixed widths, and the remaining width is shared equally
    ''' by the ten year columns plus TOT (hence 11). 180 is VARIABILE plus UM (150 + 30), and 36 is
    ''' the four spacers (8 + 10 + 10 + 8). For example, a grid 900 wide gives (900 - 238) / 11 ≈
    ''' 60.2, so each of those columns is 60.
    ''' </summary>
    Private Sub Resize_GrigliaSpese()
        On Error Resume Next

        ' ColCount is set first so that the widths below apply to existing columns.
        gridRis.ColCount = nColonneTotaliSpesa

        gridRis.Model.ColWidths.SetSize(E_COLONNA_SPESA.SPAZIO_INIZIO, 8)
        gridRis.Model.ColWidths.SetSize(E_COLONNA_SPESA.VARIABILE, 150)
        gridRis.Model.ColWidths.SetSize(E_COLONNA_SPESA.UM, 30)
        gridRis.Model.ColWidths.SetSize(E_COLONNA_SPESA.SPAZIO_1, 10)
        gridRis.Model.ColWidths.SetSize(E_COLONNA_SPESA.SPAZIO_2, 10)
        gridRis.Model.ColWidths.SetSize(E_COLONNA_SPESA.SPAZIO_FINE, 8)

        Dim w As Single
        w = (gridRis.Width - 22 - 180 - 36) / 11 'IMPORTANTE: 11 non più nColonneTotali
        gridRis.Model.ColWidths.SetSize(E_COLONNA_SPESA.TOT, CInt(w))
        For nColonna As Integer = 5 To 14
            gridRis.Model.ColWidths.SetSize(nColonna, CInt(w))
        Next

    End Sub
#End Region

#Region "Init Tabella"

    ''' <summary>
    ''' Rebuilds the grid from scratch, clearing it and rewriting every label, so values from an
    ''' earlier scenario disappear until Riempi_Risultati_Spesa writes new ones.
    ''' </summary>
    Private Sub InitGrigliaSpese()
        On Error Resume Next

        ' The grid is hidden and updates are suspended so the many style changes below do not
        ' repaint one at a time.
        gridRis.Visible = False
        gridRis.BeginUpdate()

        Strumenti.Griglia.initGriglia(gridRis, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))

        Strumenti.Griglia.PulisciGriglia(gridRis)

        gridRis.VScrollBehavior = GridScrollbarMode.Disabled
        gridRis.VScroll = False

        gridRis.Properties.DisplayHorzLines = False
        gridRis.Properties.DisplayVertLines = False
        gridRis.Properties.RowHeaders = False
        gridRis.Properties.ColHeaders = False

        Strumenti.Griglia.GrigliaDefaultAlignRight(gridRis)

        gridRis.ColStyles(E_COLONNA_SPESA.VARIABILE).HorizontalAlignment = GridHorizontalAlignment.Left
        gridRis.ColStyles(E_COLONNA_SPESA.UM).HorizontalAlignment = GridHorizontalAlignment.Center

        gridRis.ColCount = nColonneTotaliSpesa
        Me.Resize_GrigliaSpese()

        ' Every column uses the "Static" cell type, so cells display text and are not edited in
        ' place.
        For nColonna As Integer = 1 To gridRis.ColCount
            gridRis.ColStyles(nColonna).CellType = "Static"
        Next

        '*** Spesa ***
        gridRis.RowCount = nRigheTotaliSpesa
        ' Vertical scrolling is disabled, so the height is sized to show all nine rows at once.
        gridRis.Height = gridRis.DefaultRowHeight * gridRis.RowCount + 5

        Grid_IntestazioneTabellaSpesa(E_RIGA_SPESA.SDF_INTESTAZIONE, My.Resources.Resources.STATO_DI_FATTO0)
        gridRis(E_RIGA_SPESA.SDF_COMBUSTIBILE, E_COLONNA_SPESA.VARIABILE).Text = My.Resources.Resources.Costo_combustibile
        gridRis(E_RIGA_SPESA.SDF_COMBUSTIBILE, E_COLONNA_SPESA.UM).Text = "€"
        Grid_ChiudiTabellaSpesa(E_RIGA_SPESA.SDF_COMBUSTIBILE)

        Grid_IntestazioneTabellaSpesa(E_RIGA_SPESA.SM_INTESTAZIONE, My.Resources.Resources.INTERVENTO0)
        gridRis(E_RIGA_SPESA.SM_COMBUSTIBILE, E_COLONNA_SPESA.VARIABILE).Text = My.Resources.Resources.Costo_combustibile
        gridRis(E_RIGA_SPESA.SM_COMBUSTIBILE, E_COLONNA_SPESA.UM).Text = "€"
        Grid_ChiudiRigaSpesa(E_RIGA_SPESA.SM_COMBUSTIBILE)
        gridRis(E_RIGA_SPESA.SM_RATE, E_COLONNA_SPESA.VARIABILE).Text = My.Resources.Resources.Ipotesi_rateizzazione
        gridRis(E_RIGA_SPESA.SM_RATE, E_COLONNA_SPESA.UM).Text = "€"
        Grid_ChiudiRigaSpesa(E_RIGA_SPESA.SM_RATE)
        gridRis(E_RIGA_SPESA.SM_RECUPERO, E_COLONNA_SPESA.VARIABILE).Text = My.Resources.Resources.Recupero_fiscale
        gridRis(E_RIGA_SPESA.SM_RECUPERO, E_COLONNA_SPESA.UM).Text = "€"
        Grid_ChiudiRigaSpesa(E_RIGA_SPESA.SM_RECUPERO)

        gridRis(E_RIGA_SPESA.SM_RISCALDAMENTO, E_COLONNA_SPESA.VARIABILE).Text = My.Resources.Resources.Spesa_riscaldamento
        gridRis(E_RIGA_SPESA.SM_RISCALDAMENTO, E_COLONNA_SPESA.UM).Text = "€"
        Grid_ChiudiRigaSpesa(E_RIGA_SPESA.SM_RISCALDAMENTO)

        gridRis(E_RIGA_SPESA.SM_DIFFERENZA, E_COLONNA_SPESA.VARIABILE).Text = My.Resources.Resources.Differenza_sulla_rata
        gridRis(E_RIGA_SPESA.SM_DIFFERENZA, E_COLONNA_SPESA.UM).Text = "€"
        Grid_ChiudiTabellaSpesa(E_RIGA_SPESA.SM_DIFFERENZA)

        gridRis.EndUpdate()
        gridRis.Visible = True
        gridRis.EnterKeyBehavior = CType(4, GridDirectionType) 'questa istruzione è FONDAMENTALE

    End Sub

#End Region

#Region "Popola tabelle"

    ''' <summary>
    ''' Copies the scenario's computed output into the grid as text in "N2" format (current culture,
    ''' two decimals). Index i maps to column ANNO_1 + i: year 0 goes to column 5 and year 9 to
    ''' column 14. If an output array is shorter than ten, the failing assignments are skipped and
    ''' those cells keep their previous text.
    ''' </summary>
    Private Sub Riempi_Risultati_Spesa()
        On Error Resume Next
        If Me.Scenario Is Nothing Then Return

        gridRis.BeginUpdate()

        With Me.Scenario.TempoRitornoSemplice.DatiOutput
            For i As Int16 = 0 To 9  'max anni = 10
                'Stato di fatto
                gridRis(E_RIGA_SPESA.SDF_COMBUSTIBILE, i + E_COLONNA_SPESA.ANNO_1).Text = .SpesaCombustibileSDF(i).ToString("N2")

                'INTERVENTO
                gridRis(E_RIGA_SPESA.SM_COMBUSTIBILE, i + E_COLONNA_SPESA.ANNO_1).Text = .SpesaCombustibileINTERVENTO(i).ToString("N2")
                gridRis(E_RIGA_SPESA.SM_RATE, i + E_COLONNA_SPESA.ANNO_1).Text = .Rate(i).ToString("N2")
                gridRis(E_RIGA_SPESA.SM_RECUPERO, i + E_COLONNA_SPESA.ANNO_1).Text = .RecuperoFiscale(i).ToString("N2")
                gridRis(E_RIGA_SPESA.SM_RISCALDAMENTO, i + E_COLONNA_SPESA.ANNO_1).Text = .CostiAnnuali(i).ToString("N2")
                gridRis(E_RIGA_SPESA.SM_DIFFERENZA, i + E_COLONNA_SPESA.ANNO_1).Text = .Differenza(i).ToString("N2")
            Next

            'TOT
            'stato di fatto
            gridRis(E_RIGA_SPESA.SDF_COMBUSTIBILE, E_COLONNA_SPESA.TOT).Text = .TotaleCombustibileSDF.ToString("N2")

            'INTERVENTO
            gridRis(E_RIGA_SPESA.SM_COMBUSTIBILE, E_COLONNA_SPESA.TOT).Text = .TotaleCombustibileINTERVENTO.ToString("N2")
            gridRis(E_RIGA_SPESA.SM_RATE, E_COLONNA_SPESA.TOT).Text = .TotaleRate.ToString("N2")
            gridRis(E_RIGA_SPESA.SM_RECUPERO, E_COLONNA_SPESA.TOT).Text = .TotaleRecuperoFiscale.ToString("N2")
            gridRis(E_RIGA_SPESA.SM_RISCALDAMENTO, E_COLONNA_SPESA.TOT).Text = .TotaleCosti.ToString("N2")
            gridRis(E_RIGA_SPESA.SM_DIFFERENZA, E_COLONNA_SPESA.TOT).Text = .TotaleDifferenza.ToString("N2")
        End With

        gridRis.EndUpdate()
    End Sub

    ''' <summary>
    ''' Sets a generic chart file name only when a temp folder is configured. VisualizzaGrafico
    ''' later replaces it with a per-scenario name.
    ''' </summary>
    Private Sub Init()
        On Error Resume Next

        InitGrigliaSpese()

        If Not String.IsNullOrEmpty(Archivi.ClGlobal.folderTemp) Then
            ChartVAN.NomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "CHART_DIAGNOSI_VAN.html")
        End If
    End Sub

    ''' <summary>
    ''' Recomputes column widths for the current control width, then redraws the grid and reloads
    ''' the chart.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        Resize_GrigliaSpese()
        gridRis.Refresh()
        Me.ChartVAN.ReloadGrafico(False)
    End Sub

    ''' <summary>
    ''' Displays what the Scenario already holds, with no recalculation: its stored inputs go to the
    ''' controls and its output goes to the grid and chart.
    ''' </summary>
    Public Sub MostraSpesa()
        On Error Resume Next

        InitGrigliaSpese()

        MostraInput()

        Riempi_Risultati_Spesa()

        gridRis.Refresh()
        Me.VisualizzaGrafico()
    End Sub

    ''' <summary>
    ''' Recalculates from the user's current inputs before displaying, which is the path used by the
    ''' chart button.
    ''' </summary>
    Public Sub RisultatiSpesa()
        On Error Resume Next

        InitGrigliaSpese()

        LeggiInput()

        Riempi_Risultati_Spesa()

        gridRis.Refresh()
        Me.VisualizzaGrafico()
    End Sub
#End Region

#Region "Input"
    ''' <summary>
    ''' AggiornaTempoRitornoSemplice runs before the three inputs are assigned, so the control
    ''' values are the ones Calcola sees even if that call sets these fields.
    ''' </summary>
    Private Sub LeggiInput()
        On Error Resume Next
        If Me.Scenario Is Nothing Then Return

        Me.Scenario.AggiornaTempoRitornoSemplice()

        With Me.Scenario.TempoRitornoSemplice
            .DatiInput.Ammortamento = Me.AnniAmmortamento
            ' CInt rounds to the nearest integer, with halves going to the even value (64.5 gives
            ' 64, 65.5 gives 66).
            .DatiInput.BonusFiscale = CInt(Me.Incentivo)
            .DatiInput.PercentualeCombustibile = Me.PercCombustibile

            .Calcola(Nothing)
        End With

    End Sub

    ''' <summary>
    ''' Reverse of LeggiInput: writes the stored input values into the controls through the public
    ''' properties.
    ''' </summary>
    Private Sub MostraInput()
        On Error Resume Next

        If Me.Scenario Is Nothing Then Return

        With Me.Scenario.TempoRitornoSemplice
            Me.AnniAmmortamento = .DatiInput.Ammortamento
            Me.Incentivo = .DatiInput.BonusFiscale
            Me.PercCombustibile = .DatiInput.PercentualeCombustibile
        End With

    End Sub
#End Region

#Region "Grafico"
    ''' <summary>
    ''' Builds the chart from the grid's text rather than from the Scenario, so it reflects whatever
    ''' Riempi_Risultati_Spesa last wrote. The file name includes the scenario GUID, so each
    ''' scenario gets its own HTML file.
    ''' </summary>
    Private Sub VisualizzaGrafico()
        On Error Resume Next

        ChartVAN.NomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "CHART_DIAGNOSI_VAN_" + Me.Scenario.GUID + ".html")

        ' The chart is always emptied, so if the condition below fails, the chart is left blank
        ' instead of showing an earlier scenario.
        ChartVAN.SvuotaGrafico()

        'questa condizione è necessaria per inibire la creazione del grafico VAN se il tempo di ritorno è infinito
        If gridRis.Item(E_RIGA_SPESA.SDF_COMBUSTIBILE, E_COLONNA_SPESA.ANNO_1).Text <> "" AndAlso IsNumeric(gridRis.Item(E_RIGA_SPESA.SDF_COMBUSTIBILE, E_COLONNA_SPESA.ANNO_1).Text) AndAlso
            gridRis.Item(E_RIGA_SPESA.SM_RISCALDAMENTO, E_COLONNA_SPESA.ANNO_1).Text <> "" AndAlso IsNumeric(gridRis.Item(E_RIGA_SPESA.SM_RISCALDAMENTO, E_COLONNA_SPESA.ANNO_1).Text) Then

            ' Each "N2" text from the year columns 5 to 14 is converted implicitly back to Double,
            ' which gives ten points per series.
            Dim listSpesaComb As New List(Of Double)
            Dim listVAN As New List(Of Double)
            For i As Integer = 5 To 14
                listSpesaComb.Add(gridRis.Item(E_RIGA_SPESA.SDF_COMBUSTIBILE, i).Text)
                listVAN.Add(gridRis.Item(E_RIGA_SPESA.SM_RISCALDAMENTO, i).Text)
            Next
            ChartVAN.SetGrafico_VAN(listSpesaComb, listVAN)

            ChartVAN.CaricaGrafico(False, "", 0.0F)
            listSpesaComb.Clear() : listSpesaComb = Nothing
            listVAN.Clear() : listVAN = Nothing
        End If

    End Sub
#End Region

#Region "Control"
    ''' <summary>
    ''' Draws a silver line along the panel's bottom edge. The -1 keeps it inside the client area.
    ''' </summary>
    Private Sub PanelGrafico_Paint(sender As Object, e As PaintEventArgs) Handles PanelGrafico.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, PanelGrafico.Height - 1, PanelGrafico.Width, PanelGrafico.Height - 1)
    End Sub


    Private Sub btnGrafico_Click(sender As Object, e As EventArgs) Handles btnGrafico.Click
        ' RisultatiSpesa swallows its own errors, so the cursor is always restored.
        Cursor = Cursors.WaitCursor
        RisultatiSpesa()
        Cursor = Cursors.Default
    End Sub

    Private Sub gridRis_KeyDown(sender As Object, e As KeyEventArgs) Handles gridRis.KeyDown
        On Error Resume Next
        ' Marks any key that IsKeyPermesso rejects as handled, so the grid ignores it.
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub
#End Region

End Class
