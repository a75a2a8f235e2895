' User control that shows calculated results as a grid beside a bar chart, inside a split
' container. New_Load is the entry point: it recalculates through MostraAPEconvenevlarix only when
' needed, then resets the splitter and reloads the chart. MostraAPEconvenevlarix builds the chart
' and grid wrapper once through initForm, creates the tables, sizes the grid to its content and
' draws the chart only when the calculation succeeded. The stored scenario GUID is shared state
' that also names the chart's temporary HTML file.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Public Class ctrRisultati_APE_Convenevlarix
    ''' <summary>
    ''' Content width read from the grid wrapper after the last calculation; 0 before any.
    ''' </summary>
    Private GridAPE_convenevlarixWidth As Integer = 0
    ''' <summary>
    ''' Scenario of the last calculation; empty means the default scenario.
    ''' </summary>
    Private GUID_Scenario As String = String.Empty
    Private Grid_APE As clGriglia_APE_Convenevlarix

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub initForm()
        On Error Resume Next
        ' The chart is created in code on the first call only; later calls reuse it.
        If ChartJS_APE_convenevlarix Is Nothing Then
            ChartJS_APE_convenevlarix = New TERMOLOG.Strumenti.Chart.ctrChartJS
            ChartJS_APE_convenevlarix.BackColor = System.Drawing.Color.White
            ChartJS_APE_convenevlarix.Bordo = False
            ChartJS_APE_convenevlarix.Dock = System.Windows.Forms.DockStyle.Fill
            ChartJS_APE_convenevlarix.Font = New System.Drawing.Font("Tahoma", 8.25!)
            ChartJS_APE_convenevlarix.Location = New System.Drawing.Point(0, 0)
            ChartJS_APE_convenevlarix.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
            ChartJS_APE_convenevlarix.Name = "ChartJS_APE_convenevlarix"
            ChartJS_APE_convenevlarix.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
            ChartJS_APE_convenevlarix.Size = New System.Drawing.Size(613, 298)
            ChartJS_APE_convenevlarix.TabIndex = 17
            SplitterAPE_convenevlarix.Panel2.Controls.Add(ChartJS_APE_convenevlarix)
        End If

        ' Each scenario gets its own file in the temp folder, e.g. GUID "abc" gives
        ' RISULTATI_CHART_APE_CONVENEVLARIXabc.html, so charts of different scenarios don't
        ' overwrite each other.
        If String.IsNullOrEmpty(GUID_Scenario) Then
            ChartJS_APE_convenevlarix.NomeFile = Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_APE_CONVENEVLARIX.html")
        Else
            ChartJS_APE_convenevlarix.NomeFile = Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_APE_CONVENEVLARIX" & GUID_Scenario & ".html")
        End If

        ' Hidden until a calculation succeeds; MostraAPEconvenevlarix makes it visible again.
        SplitterAPE_convenevlarix.Visible = False

        ' Built once; the scenario and project flag are set on it before each calculation instead.
        If Grid_APE Is Nothing Then
            Grid_APE = New clGriglia_APE_Convenevlarix(GridAPE_convenevlarix, Nothing)
        End If
    End Sub

    Public Sub New_Load(Optional ByVal scenario As String = "", Optional ByVal scenarioprogetto As Boolean = False)
        On Error Resume Next

        ' Recalculates when the scenario differs from the last one, before the wrapper exists, or
        ' when it reports no completed calculation.
        If scenario <> GUID_Scenario OrElse Grid_APE Is Nothing OrElse Grid_APE.Calcolato = False Then
            MostraAPEconvenevlarix(scenario, scenarioprogetto)
        End If

        ' GridAPE_convenevlarixWidth is 0 until the first calculation, which gives a distance of
        ' 10.
        SplitterAPE_convenevlarix.SplitterDistance = GridAPE_convenevlarixWidth + 10

        GridAPE_convenevlarix.Refresh()
        ' Reloads the chart even when no recalculation took place.
        ChartJS_APE_convenevlarix.ReloadGrafico(False)
    End Sub

    Public Sub invalidaCalcolo()
        ' Does nothing before the first load, since the wrapper doesn't exist yet.
        If IsNothing(Grid_APE) = False Then
            Grid_APE.invalidaCalcolo()
        End If
    End Sub

    Public Sub MostraAPEconvenevlarix(Optional ByVal scenario As String = "", Optional ByVal scenarioprogetto As Boolean = False)
        On Error Resume Next

        ' Stored before initForm, which uses it to name the chart file.
        GUID_Scenario = scenario
        initForm()
        Me.Cursor = Cursors.WaitCursor

        Grid_APE.GUID_Scenario = GUID_Scenario
        Grid_APE.ProgettoEsterno = scenarioprogetto

        'calcola APE convenevlarix
        Grid_APE.CreazioneTabelle()

        ' Scrolling is off so the grid shows at full size, 10 pixels wider than its content.
        GridAPE_convenevlarix.AutoScrolling = ScrollBars.None
        GridAPE_convenevlarix.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        GridAPE_convenevlarix.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        GridAPE_convenevlarix.HScroll = False
        GridAPE_convenevlarix.VScroll = False
        GridAPE_convenevlarixWidth = Grid_APE.Width
        GridAPE_convenevlarix.Width = GridAPE_convenevlarixWidth + 10
        ' Height is the grid's height plus 50, at least 200: a 120-pixel grid gives 170, raised to
        ' 200.
        SplitterAPE_convenevlarix.Height = GridAPE_convenevlarix.Height + 50
        If SplitterAPE_convenevlarix.Height < 200 Then SplitterAPE_convenevlarix.Height = 200

        ' With On Error Resume Next a failure in CreazioneTabelle doesn't stop here; Calcolato
        ' decides whether anything is shown.
        If Grid_APE.Calcolato = True Then
            SplitterAPE_convenevlarix.Visible = True
            MostraGrafico_APEconvenevlarix()
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MostraGrafico_APEconvenevlarix()
        On Error Resume Next
        ChartJS_APE_convenevlarix.SvuotaGrafico()

        Dim stringhe As New List(Of String)
        Dim valori As New List(Of Double)
        Dim limiti As New List(Of Double)

        ' One label, value and limit per certification, kept in the same order and rounded to two
        ' decimals.
        For Each rigaCert As clCertificazione_OUTPUT In Grid_APE.OutCertUI
            stringhe.Add(ControlliStringhe.controlloStringaDaRegistrare(rigaCert.Nome_Certificazione, False))
            valori.Add(Math.Round(rigaCert.Ep_gl_nren, 2))
            limiti.Add(Math.Round(rigaCert.Ep_gl_Limite_nren_CER, 2))
        Next
        Application.DoEvents()

        ' The building's own limit goes in as a single value, apart from the per-row limits.
        ChartJS_APE_convenevlarix.SetGrafico_APE_convenevlarix(stringhe.ToArray, valori, limiti, Math.Round(Grid_APE.OutCertEdificio.Ep_gl_Limite_nren_CER, 2))

        ChartJS_APE_convenevlarix.CaricaGrafico(False, "", 0.0F)

        stringhe = Nothing
        valori = Nothing
        valori = Nothing
    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAPE_convenevlarix.KeyDown
        On Error Resume Next
        ' Keys that Griglia.IsKeyPermesso rejects are marked handled, so the grid ignores them.
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)
    End Sub
End Class
