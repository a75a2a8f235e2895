' User control that shows non-renewable primary energy savings as a grid beside a chart, held in
' the two panels of a splitter. New_Load calls MostraRisparmioEP to rebuild only when the scenario
' has changed or the grid helper has not reported a calculation. MostraRisparmioEP runs initForm,
' fills the grid through clGriglia_RisparmioEP, sizes the grid and splitter, and draws the chart
' only when results are calculated. The fields GUID_Scenario, GridRisparmioEP_Width and
' Grid_RisparmioEP carry state between these calls.
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Archivi
Imports Termolog.Strumenti

''' <summary>
''' Griglia e grafico con visualizzazione risparmio energetico primario non rinnovabile
''' </summary>
Public Class ctrRisultati_RisparmioEP
    ''' <summary>
    ''' Grid width reported by the helper after table creation; New_Load reuses it for the splitter
    ''' position even when it skips the rebuild.
    ''' </summary>
    Private GridRisparmioEP_Width As Integer = 0
    ''' <summary>
    ''' Scenario last shown; empty means no scenario. New_Load compares it to skip rebuilds, and
    ''' initForm uses it to name the chart's temp file.
    ''' </summary>
    Private GUID_Scenario As String = String.Empty
    Private Grid_RisparmioEP As clGriglia_RisparmioEP

    ''' <summary>
    ''' The chart and grid helper are created once and then reused. The chart file name is set again
    ''' on every call because the scenario may have changed.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        If IsNothing(ChartJS_RisparmioEP) Then
            ChartJS_RisparmioEP = New Strumenti.Chart.ctrChartJS()
            ChartJS_RisparmioEP.BackColor = Color.White
            ChartJS_RisparmioEP.Bordo = False
            ChartJS_RisparmioEP.Dock = DockStyle.Fill
            ChartJS_RisparmioEP.Font = New Font("Tahoma", 8.25F)
            ChartJS_RisparmioEP.Location = New Point(0, 0)
            ChartJS_RisparmioEP.Name = "ChartJS_RisparmioEP"
            ChartJS_RisparmioEP.Padding = New Padding(3)
            ChartJS_RisparmioEP.Size = New Size(500, 228)
            ChartJS_RisparmioEP.TabIndex = 17
            SplitterRisparmioEP.Panel2.Controls.Add(ChartJS_RisparmioEP)
        End If
        ' For example, scenario "abc" gives RISULTATI_CHART_RISPARMIO_EPabc.html in the temp
        ' folder, while an empty scenario gives no suffix.
        If String.IsNullOrEmpty(GUID_Scenario) Then
            ChartJS_RisparmioEP.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_RISPARMIO_EP.html")
        Else
            ChartJS_RisparmioEP.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_RISPARMIO_EP" & GUID_Scenario & ".html")
        End If

        ' Stays hidden until MostraRisparmioEP finds calculated results.
        SplitterRisparmioEP.Visible = False

        If IsNothing(Grid_RisparmioEP) Then
            Grid_RisparmioEP = New clGriglia_RisparmioEP(GridRisparmioEP, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Inizializzazione griglia e grafico
    ''' </summary>
    Public Sub New_Load(Optional scenario As String = "", Optional scenarioprogetto As Boolean = False)
        On Error Resume Next
        ' On the first call the helper is Nothing, so the condition is False and a rebuild runs
        ' even with an empty scenario matching the empty field.
        If Not (scenario = GUID_Scenario AndAlso CBool(If(Not IsNothing(Grid_RisparmioEP), Grid_RisparmioEP.Calcolato, False))) Then
            MostraRisparmioEP(scenario, scenarioprogetto)
        End If
        SplitterRisparmioEP.SplitterDistance = GridRisparmioEP_Width + 10

        GridRisparmioEP.Refresh()

        ChartJS_RisparmioEP.ReloadGrafico(False)
    End Sub

    ''' <summary>
    ''' Does nothing before the helper exists, which happens on the first MostraRisparmioEP call.
    ''' </summary>
    Public Sub invalidaCalcolo()
        If Not IsNothing(Grid_RisparmioEP) Then _
            Grid_RisparmioEP.invalidaCalcolo()
    End Sub

    ''' <summary>
    ''' Creazione tabelle e grafico risparmio
    ''' </summary>
    Public Sub MostraRisparmioEP(Optional scenario As String = "", Optional scenarioprogetto As Boolean = False)
        On Error Resume Next

        'ATTENZIONE: gestione dello scenario!!!

        GUID_Scenario = scenario
        ' GUID_Scenario is set first because initForm builds the chart file name from it.
        initForm()
        Cursor = Cursors.WaitCursor


        'Carica le tabelle
        Grid_RisparmioEP.GUID_Scenario = GUID_Scenario
        Grid_RisparmioEP.ProgettoEsterno = scenarioprogetto
        ' The helper must already have the scenario and external-project flag, set just above,
        ' when it builds the tables.
        Grid_RisparmioEP.CreazioneTabelle()

        'Disattiva lo scroll
        GridRisparmioEP.AutoScrolling = ScrollBars.None
        GridRisparmioEP.HScrollBehavior = GridScrollbarMode.Disabled
        GridRisparmioEP.VScrollBehavior = GridScrollbarMode.Disabled
        GridRisparmioEP.HScroll = False
        GridRisparmioEP.VScroll = False

        GridRisparmioEP_Width = Grid_RisparmioEP.Width
        GridRisparmioEP.Width = GridRisparmioEP_Width + 10

        ' Example: a grid of 120 gives 170, which is raised to the 200 minimum; a grid of 300
        ' gives 350.
        SplitterRisparmioEP.Height = GridRisparmioEP.Height + 50
        If SplitterRisparmioEP.Height < 200 Then SplitterRisparmioEP.Height = 200

        If Grid_RisparmioEP.Calcolato Then
            SplitterRisparmioEP.Visible = True
            MostraGrafico_APEconvenevlarix()
        End If

        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Visualizzazione serie temporali: GRAFICO
    ''' </summary>
    Private Sub MostraGrafico_APEconvenevlarix()
        On Error Resume Next
        'DOCUMENTAZIONE: APEconvenevlarix
        'APEconvenevlarix = qp,nren_std   (flusso  termico totale da raffrescamento in regime invernale)+ [qp,t_std / (fggC_Nud *24)]*fgg.	Correzione 2014
        'dove:
        'qp,nren_std	(kWh/anno)	è il dato saltato fuori in calcolo
        'qp,t_std	(kWh/anno)	è il flusso termico totale
        'fgg	            è il numero dei giorni di riscaldamento (utenze residenziali)
        'fggC_Nud	(°C.gg)	i giorni gradi di raffrescamento da Normativa

        ChartJS_RisparmioEP.SvuotaGrafico()

        Dim convenzionaliUI As New List(Of String)
        Dim apeConvUI As New List(Of Double)
        Dim apeConvUISDF As New List(Of Double)

        ' When UgualiUI is set, entries are paired by matching key. Otherwise they are paired by
        ' position, taking the k-th entry of each dictionary together.
        If Grid_RisparmioEP.UgualiUI Then
            For Each key In Grid_RisparmioEP.OutCertUISDF.Keys
                convenzionaliUI.Add(ControlliStringhe.controlloStringaDaRegistrare(Grid_RisparmioEP.OutCertUI(key).Nome_Certificazione, False))
                apeConvUI.Add(Math.Round(Grid_RisparmioEP.OutCertUI(key).Qp_nren, 2))
                apeConvUISDF.Add(Math.Round(Grid_RisparmioEP.OutCertUISDF(key).Qp_nren, 2))
            Next
        Else
            For k = 0 To Grid_RisparmioEP.OutCertUI.Count - 1
                convenzionaliUI.Add(ControlliStringhe.controlloStringaDaRegistrare(Grid_RisparmioEP.OutCertUI.ElementAt(k).Value.Nome_Certificazione, False))
                apeConvUI.Add(Math.Round(Grid_RisparmioEP.OutCertUI.ElementAt(k).Value.Qp_nren, 2))
                apeConvUISDF.Add(Math.Round(Grid_RisparmioEP.OutCertUISDF.ElementAt(k).Value.Qp_nren, 2))
            Next
        End If

        Application.DoEvents()

        ' The UISDF series is passed before the UI series.
        ChartJS_RisparmioEP.SetGrafico_RisparmioEP(convenzionaliUI.ToArray, apeConvUISDF, apeConvUI)

        ChartJS_RisparmioEP.CaricaGrafico(False, "", 0.0F)

        convenzionaliUI = Nothing
        apeConvUI = Nothing
        apeConvUI = Nothing

    End Sub

    Private Sub Grid_KeyDown(sender As Object, e As KeyEventArgs) Handles GridRisparmioEP.KeyDown
        On Error Resume Next
        ' Keys rejected by IsKeyPermesso are marked handled, so the grid ignores them.
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' Only the designer initialization runs here; the grid helper and chart are set up on the
    ''' first MostraRisparmioEP call.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

End Class
