''' <summary>Griglia dei risultati confronto, uguale a quella del risparmio EP</summary>
Public Class ctrRisultati_RisparmioSemplificato
    Dim GridRisparmioEP_Width As Integer = 0
    Dim Scenario As Archivi.Certificazione.Scenario
    Private Grid_RisparmioEP As clGriglia_RisparmioSemplificato
    Public Sub New()
        InitializeComponent()
    End Sub
    Private ReadOnly Property GUID_Scenario As String
        Get
            If Scenario Is Nothing Then Return String.Empty
            Return Scenario.GUID
        End Get
    End Property
    Public ReadOnly Property DeltaOpache As Dictionary(Of String, Double)
        Get
            If Grid_RisparmioEP Is Nothing Then Return New Dictionary(Of String, Double)
            Return Grid_RisparmioEP.DeltaOpache
        End Get
    End Property
    Public ReadOnly Property DeltaSerramenti As Dictionary(Of String, Double)
        Get
            If Grid_RisparmioEP Is Nothing Then Return New Dictionary(Of String, Double)
            Return Grid_RisparmioEP.DeltaSerramenti
        End Get
    End Property
    Public ReadOnly Property DeltaQh_IMP As Dictionary(Of String, Double)
        Get
            If Grid_RisparmioEP Is Nothing Then Return New Dictionary(Of String, Double)
            Return Grid_RisparmioEP.DeltaQh_IMP
        End Get
    End Property
    Public ReadOnly Property DeltaSol As Dictionary(Of String, Double)
        Get
            If Grid_RisparmioEP Is Nothing Then Return New Dictionary(Of String, Double)
            Return Grid_RisparmioEP.DeltaSol
        End Get
    End Property
    Public ReadOnly Property DeltaSchermature As Dictionary(Of String, Double)
        Get
            If Grid_RisparmioEP Is Nothing Then Return New Dictionary(Of String, Double)
            Return Grid_RisparmioEP.DeltaSchermature
        End Get
    End Property
    Public ReadOnly Property DeltaChiusure As Dictionary(Of String, Double)
        Get
            If Grid_RisparmioEP Is Nothing Then Return New Dictionary(Of String, Double)
            Return Grid_RisparmioEP.DeltaChiusure
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds the chart control on every call, removing and disposing the previous one so Panel2
    ''' never holds two charts. The splitter stays hidden until a calculation succeeds. With On
    ''' Error Resume Next, any step that fails is silently skipped.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        If ChartJS_Risparmio IsNot Nothing Then
            SplitterRisparmio.Panel2.Controls.Remove(ChartJS_Risparmio)
            ChartJS_Risparmio.Dispose()
        End If
        ChartJS_Risparmio = New Strumenti.Chart.ctrChartJS
        ChartJS_Risparmio.BackColor = System.Drawing.Color.White
        ChartJS_Risparmio.Bordo = False
        ChartJS_Risparmio.Dock = System.Windows.Forms.DockStyle.Fill
        ChartJS_Risparmio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        ChartJS_Risparmio.Location = New System.Drawing.Point(0, 0)
        ChartJS_Risparmio.Name = "ChartJS_Risparmio"
        ChartJS_Risparmio.Padding = New System.Windows.Forms.Padding(3)
        ChartJS_Risparmio.Size = New System.Drawing.Size(326, 228)
        ChartJS_Risparmio.TabIndex = 17
        SplitterRisparmio.Panel2.Controls.Add(ChartJS_Risparmio)
        ChartJS_Risparmio.NomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_RISPARMIO_SEMPLIFICATO.html")
        SplitterRisparmio.Visible = False
        ' The grid object is reused only while it still belongs to the current scenario. A
        ' different GUID, or an empty one when no scenario is set, builds a new grid on
        ' GridRisparmio.
        If Grid_RisparmioEP Is Nothing OrElse Grid_RisparmioEP.GUID_Scenario <> GUID_Scenario Then
            Grid_RisparmioEP = New clGriglia_RisparmioSemplificato(GridRisparmio, Scenario, Nothing)
        End If
    End Sub
    Public Sub New_Load(scenario As Archivi.Certificazione.Scenario)
        On Error Resume Next
        ' A rebuild is skipped only when the same scenario is already calculated. Otherwise the
        ' grid is rebuilt, with the project flag True only for the COLLETTIVO intervention type.
        If scenario.GUID = GUID_Scenario AndAlso Grid_RisparmioEP IsNot Nothing AndAlso Grid_RisparmioEP.Calcolato Then
        Else
            MostraRisparmioEP(scenario, scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.COLLETTIVO)
        End If
        ' Reuses the width stored by the last MostraRisparmioEP call. The extra 10 matches the
        ' margin added to GridRisparmio.Width.
        SplitterRisparmio.SplitterDistance = GridRisparmioEP_Width + 10
        GridRisparmio.Refresh()
        ChartJS_Risparmio.ReloadGrafico(False)
    End Sub
    ''' <summary>
    ''' Does nothing before the first load has created the grid.
    ''' </summary>
    Public Sub invalidaCalcolo()
        If Not IsNothing(Grid_RisparmioEP) Then Grid_RisparmioEP.invalidaCalcolo()
    End Sub

    Private Sub MostraRisparmioEP(scenarioSelezionato As Archivi.Certificazione.Scenario, Optional scenarioprogetto As Boolean = False)
        On Error Resume Next
        ' Must be assigned before initForm, which compares this scenario's GUID and passes it to
        ' the grid constructor.
        Scenario = scenarioSelezionato
        initForm()
        Cursor = Cursors.WaitCursor
        Grid_RisparmioEP.ProgettoEsterno = scenarioprogetto
        Grid_RisparmioEP.CreazioneTabelle()
        ' With scrolling disabled, the grid shows all its content. The control is then sized to
        ' the computed table width plus a 10 pixel margin.
        GridRisparmio.AutoScrolling = ScrollBars.None
        GridRisparmio.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        GridRisparmio.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        GridRisparmio.HScroll = False
        GridRisparmio.VScroll = False
        GridRisparmioEP_Width = Grid_RisparmioEP.Width
        GridRisparmio.Width = GridRisparmioEP_Width + 10
        ' Height is the grid height plus 50, with a floor of 200. For example, a 120 pixel grid
        ' gives 170, which is raised to 200.
        SplitterRisparmio.Height = GridRisparmio.Height + 50
        If SplitterRisparmio.Height < 200 Then
            SplitterRisparmio.Height = 200
        End If
        ' The splitter and chart are shown only when the grid reports a completed calculation.
        ' Otherwise the splitter stays hidden from initForm.
        If Grid_RisparmioEP.Calcolato Then
            SplitterRisparmio.Visible = True
            MostraGrafico_APEconvenevlarix()
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Leaves the chart hidden and emptied.
    ''' </summary>
    Private Sub MostraGrafico_APEconvenevlarix()
        On Error Resume Next
        ChartJS_Risparmio.Visible = False
        ChartJS_Risparmio.SvuotaGrafico()
    End Sub
    Private Sub Grid_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridRisparmio.KeyDown
        On Error Resume Next
        ' Disallowed keys are marked handled, so the grid ignores them. Permitted keys pass
        ' through to the grid's normal handling.
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

End Class
