' Lets the user choose a municipality, loads its monthly mean temperatures from the local
' database, and derives the external and ground temperatures from them. It also shows those
' temperatures and their saturation pressures in two column charts. While the lock is on, it
' computes the TZNR value from the internal and external temperatures and a factor chosen by the
' external-environment combo. Construction fills the combos and starts a background load of the
' autocomplete list, but no lookup runs until New_Load is called. Chart drawing reads the shared
' pIstanzaComune, so it only makes sense after Mostra_Comune has loaded a municipality.
Option Explicit On

Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Chart

Public Class ctrWizard_cc
    ''' <summary>
    ''' Shared municipality record: Mostra_Comune fills it and Grafico_Mostra reads its monthly
    ''' temperatures. The initializer creates it, so it is never Nothing even before any lookup.
    ''' </summary>
    Private Property pIstanzaComune As New TERMOLOG.Archivi.Elementi.Comune
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' InitForm must run after InitializeComponent because it configures the designer-created
        ' controls.
        InitForm()
    End Sub

    Private WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Together with DatiClimaticiProvincia, decides whether Mostra_Comune also runs the full 2013
    ''' climate-data calculation on the loaded municipality.
    ''' </summary>
    Public Property AvviatoDaProgettistaOCertificatore As Boolean
    Private Property pAutoComplete As System.Windows.Forms.AutoCompleteStringCollection
    ''' <summary>
    ''' CAP and Provincia are set only when a lookup finds the municipality; otherwise they keep
    ''' their previous values.
    ''' </summary>
    Public Property CAP As String
    Public Property Provincia As String
    Public Property DatiClimaticiProvincia As Boolean

#Region "Proprieta"
    ''' <summary>
    ''' The getter converts the box text with CDbl, so the box must hold a number in the current
    ''' culture's format.
    ''' </summary>
    Public Property Test As Double
        Get
            Return CDbl(txtTEst.Text)
        End Get
        Set(value As Double)
            txtTEst.Text = CStr(value)
        End Set
    End Property

    Public Property Tint As Double
        Get
            Return CDbl(txtTInt.Text)
        End Get
        Set(value As Double)
            txtTInt.Text = CStr(value)
        End Set
    End Property
    Public Property TTerra As Double
        Get
            Return CDbl(txtTterra.Text)
        End Get
        Set(value As Double)
            txtTterra.Text = CStr(value)
        End Set
    End Property
    Public Property TZnr As Double
        Get
            Return CDbl(TxtTZNR.Text)
        End Get
        Set(value As Double)
            TxtTZNR.Text = CStr(value)
        End Set
    End Property
    ''' <summary>
    ''' Writes the hidden combo too, so both controls carry the same name.
    ''' </summary>
    Public Property Comune As String
        Get
            Return txtComune.Text
        End Get
        Set(value As String)
            txtComune.Text = value
            cmbComune.Text = value
        End Set
    End Property
    Public Property Tznrlocked As Boolean
        Get
            Return chkTZNRLock.Checked
        End Get
        Set(value As Boolean)
            chkTZNRLock.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' The index picks the factor in calcolaTznr, and setting it raises SelectedIndexChanged, which
    ''' recalculates TZNR.
    ''' </summary>
    Public Property AmbienteEsterno As Integer
        Get
            Return cmbAmbienteEsterno.SelectedIndex
        End Get
        Set(value As Integer)
            cmbAmbienteEsterno.SelectedIndex = value
        End Set
    End Property
    Public Property Muffa_TipoDiCalcolo As Integer
        Get
            Return cmbTipoCalcolo.SelectedIndex
        End Get
        Set(value As Integer)
            cmbTipoCalcolo.SelectedIndex = value
        End Set
    End Property

    Public Property Muffa_G As Double
        Get
            ' If the text does not convert, execution resumes past the Return and the property
            ' yields 0.
            On Error Resume Next
            Return CDbl(txtG.Text)
        End Get
        Set(value As Double)
            txtG.Text = CStr(value)
        End Set
    End Property

    Public Property Muffa_V As Double
        Get
            On Error Resume Next
            Return CDbl(txtV.Text)
        End Get
        Set(value As Double)
            txtV.Text = CStr(value)
        End Set
    End Property
    Public Property Muffa_ApplicaRs As Boolean
        Get
            Return chkMuffa.Checked
        End Get
        Set(value As Boolean)
            chkMuffa.Checked = value
        End Set
    End Property

#End Region

    Private Sub chkTZNRLock_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkTZNRLock.CheckedChanged
        On Error Resume Next
        ' Unlocking enables manual entry, and calcolaTznr then leaves the typed value alone;
        ' locking again overwrites it with the computed one.
        TxtTZNR.Enabled = Not chkTZNRLock.Checked
        calcolaTznr()
    End Sub

    Private Sub cmbAmbienteEsterno_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbAmbienteEsterno.SelectedIndexChanged
        calcolaTznr()
    End Sub

    ''' <summary>
    ''' One handler serves both the external and internal temperature boxes, since TZNR depends on
    ''' both.
    ''' </summary>
    Private Sub txtTEst_ValueChanged(sender As Object, e As System.EventArgs) Handles txtTEst.ValueChanged, txtTInt.ValueChanged
        calcolaTznr()
    End Sub

    Private Sub txtComune_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtComune.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Enter Then
            Mostra_Comune()
        End If
    End Sub
    ''' <summary>
    ''' Copies the choice into txtComune first, because Mostra_Comune looks up the name held there.
    ''' </summary>
    Private Sub cmbComune_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbComune.SelectionChangeCommitted
        On Error Resume Next
        txtComune.Text = cmbComune.Text
        Mostra_Comune()
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoCalcolo.SelectedIndexChanged
        On Error Resume Next
        ' Vapour production and volume are editable only for calculation types at index 2 and
        ' above.
        txtG.Enabled = cmbTipoCalcolo.SelectedIndex >= 2
        txtV.Enabled = cmbTipoCalcolo.SelectedIndex >= 2
        Dim disUR As Boolean = (cmbTipoCalcolo.SelectedIndex = 0)
    End Sub

    Private Sub InitForm()

        On Error Resume Next
        ' Started first so the municipality list loads off the UI thread while the rest of the
        ' setup continues; RunWorkerCompleted attaches it.
        BackgroundWorker1.RunWorkerAsync()

        Button1.Image = My.Resources.Resources.find

        cmbComune.Visible = False

        ' Uses the municipality from the general options, falling back to "Milano" when that is
        ' empty; this only sets the text, and the lookup waits for New_Load.
        If (TERMOLOG.Strumenti.Programma.opzioniGenerali.Comune.Comune <> "") Then
            txtComune.Text = TERMOLOG.Strumenti.Programma.opzioniGenerali.Comune.Comune
        Else
            txtComune.Text = "Milano"
        End If

        frmCC.RiempiCombobtrx(cmbAmbienteEsterno)

        chkTZNRLock.CheckBoxImageChecked = My.Resources.Resources.lock_16
        chkTZNRLock.CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
        ' Setting Checked raises CheckedChanged, which disables TxtTZNR and runs an initial TZNR
        ' calculation.
        chkTZNRLock.Checked = True

        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip

        SuperTooltip1.DefaultFont = New System.Drawing.Font("segoe ui", 10)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, cmbTipoCalcolo, "Tipo di calcolo|Per le verifiche di legge è richiesto il metodo per Classi di concentrazione. Per lavorare ad umidità relativa costante selezionare la seconda voce del menù")

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, txtG, "Produzione di vapore|Vapore prodotto in un'ora. Il dato è utilizzato per ambienti fortemente umidi")
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, txtV, "Volume interno|Volume netto della stanza adiacente al nodo. Il dato non è utilizzato per il metodo con classi di concentrazione")

        ' Fires the type-of-calculation handler, which disables the G and V boxes for index 0.
        cmbTipoCalcolo.SelectedIndex = 0
        chkMuffa.Checked = True

    End Sub

    ''' <summary>
    ''' Public entry point for loading and charting the municipality currently typed in txtComune.
    ''' </summary>
    Public Sub New_Load()
        Mostra_Comune()

    End Sub

    Private Sub Mostra()

    End Sub


    Private Sub Registra()

    End Sub

#Region "Calcolo"

    ''' <summary>
    ''' Computes TZNR = Tint - (Tint - Test) * factor, with the factor taken from the environment
    ''' index. For example, index 2 gives 0.6, so with Tint 20 and Test -5 the result is 20 - 25 *
    ''' 0.6 = 5. An index outside 0 to 10 leaves the factor at 0, giving TZNR = Tint.
    ''' </summary>
    Private Sub calcolaTznr()
        On Error Resume Next

        Dim TzNr As Double
        If chkTZNRLock.Checked Then
            Select Case cmbAmbienteEsterno.SelectedIndex
                Case 0 : TzNr = 0.4
                Case 1 : TzNr = 0.5
                Case 2 : TzNr = 0.6
                Case 3 : TzNr = 0.8
                Case 4 : TzNr = 0.5
                Case 5 : TzNr = 0.8
                Case 6 : TzNr = 1
                Case 7 : TzNr = 0.9
                Case 8 : TzNr = 0.7
                Case 9 : TzNr = 0
                Case 10 : TzNr = 1
            End Select
            ' Reads the controls' numeric Value properties rather than their text, unlike the
            ' public Test and Tint getters.
            Dim tzTempNr As Double = CDbl(txtTInt.Value) - CDbl(txtTInt.Value - txtTEst.Value) * TzNr
            TxtTZNR.Value = CDec(tzTempNr)


        End If

    End Sub

#End Region

#Region "Visualizza dati"
    Private Sub Mostra_Comune()
        On Error Resume Next
        pIstanzaComune.RetrieveFromDbSqlCE(txtComune.Text, TERMOLOG.Strumenti.Programma.Nome_db)

        ' An ID greater than 0 means the name matched a database row; otherwise nothing below runs
        ' and the fields keep their values.
        If pIstanzaComune.ID > 0 Then
            Dim haDatiClimatiCci2013 As Boolean = TERMOLOG.Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), TERMOLOG.Strumenti.Programma.Nome_db)

            ' When the municipality lacks 2013 climate data, those data are recalculated in the
            ' general archive, and the record is read again to pick up the new values.
            If haDatiClimatiCci2013 = False Then
                TERMOLOG.Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), True)
                pIstanzaComune.RetrieveFromDbSqlCE(txtComune.Text, TERMOLOG.Strumenti.Programma.Nome_db)
            End If

            If AvviatoDaProgettistaOCertificatore = True AndAlso DatiClimaticiProvincia = True Then
                Call TERMOLOG.Archivi.Elementi.Comune.Calcola_DatiClimaticiCompleti_2013(pIstanzaComune, True)
            End If

            ' Min starts at Double.MaxValue so the first month always replaces it, and the sum of
            ' the twelve months divided by 12 gives the annual mean.
            Dim Min As Double = Double.MaxValue
            Dim Media_annuale As Double
            For i As Integer = 0 To 11
                Min = Math.Min(Min, pIstanzaComune.Temperatura_MediaMensile_2013(i))
                Media_annuale += pIstanzaComune.Temperatura_MediaMensile_2013(i)
            Next

            txtTEst.Value = CDec(Min)
            ' The ground temperature is the midpoint of the coldest month and the annual mean; for
            ' example, a minimum of 2 and a mean of 13 give (2 + 13) / 2 = 7.5.
            txtTterra.Value = CDec((Min + Media_annuale / 12) / 2)
            Grafico_Mostra(ChartControl1)
            Grafico_Mostra(ChartControl2)

            Me.CAP = pIstanzaComune.CAP
            Me.Provincia = pIstanzaComune.Provincia

        End If

    End Sub

    ''' <summary>
    ''' Resets a chart to a blank white column layout with no series, labels, titles or legend.
    ''' Grafico_Mostra calls it first and then overrides the rotation angle, titles and Y range.
    ''' </summary>
    Private Sub Grafico_Prepara(grafico As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next
        grafico.Series.Clear()

        grafico.PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
        grafico.PrimaryXAxis.Labels.Clear()
        grafico.PrimaryXAxis.LabelRotate = True
        grafico.PrimaryXAxis.LabelRotateAngle = -90


        grafico.PrimaryXAxis.ValueType = ChartValueType.Double

        grafico.PrimaryXAxis.Range.Min = 0
        grafico.PrimaryXAxis.Title = ""
        grafico.PrimaryYAxis.Range.Min = 0
        grafico.PrimaryYAxis.Title = ""

        grafico.ShowToolTips = True

        grafico.BackColor = Color.White
        grafico.ChartInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.Transparent)
        grafico.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        grafico.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)

        grafico.ColumnWidthMode = ChartColumnWidthMode.DefaultWidthMode
        grafico.Spacing = 50

        grafico.ShowLegend = False
        grafico.Title.Visible = False

    End Sub
    Private Sub Grafico_Mostra(grafico As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next

        ' The chart passed in decides the series: ChartControl1 gets monthly temperatures, any
        ' other chart gets saturation pressures.
        Dim PrimoGrafico As Boolean = (grafico Is ChartControl1)

        grafico.BeginUpdate()
        grafico.Text = ""

        Grafico_Prepara(grafico)

        grafico.PrimaryXAxis.LabelRotateAngle = 0
        Dim cSerie As New ChartSeries("-")
        ' Max starts at Single.MinValue so any plotted value replaces it; the check before setting
        ' the Y range skips the maximum if no value did.
        Dim Max As Single = Single.MinValue
        Dim T As Double
        Dim Psat As Double
        For mese As Short = 1 To 12
            T = pIstanzaComune.Temperatura_MediaMensile_2013(mese - 1)
            ' CInt rounds the pressure to a whole number before it is plotted; NaN or infinite
            ' results are plotted as 0.
            Psat = CInt(pIstanzaComune.CalcolaPressioneSaturazione(T))

            If Double.IsNaN(Psat) = True OrElse Double.IsInfinity(Psat) = True Then
                Psat = 0
            End If

            If PrimoGrafico Then
                ' X values run 0 to 11, so month 1 sits at position 0.
                cSerie.Points.Add(mese - 1, T)
                Max = CSng(Math.Max(Max, T))
            Else
                cSerie.Points.Add(mese - 1, Psat)
                Max = CSng(Math.Max(Max, Psat))
            End If


        Next
        If Single.IsNaN(Max) = True OrElse Single.IsInfinity(Max) = True Then
            Max = 0
        End If
        Dim i As Integer = 0
        ' Each column is labelled with its value, with one decimal for temperatures and none for
        ' pressures.
        Do While i < cSerie.Points.Count
            cSerie.Styles(i).DisplayText = True
            cSerie.Styles(i).TextOrientation = ChartTextOrientation.UpLeft
            cSerie.Styles(i).Border.Color = Color.FromArgb(120, 120, 120)

            If PrimoGrafico Then
                cSerie.Styles(i).Text = cSerie.Points(i).YValues(0).ToString("#,##0.0")
                cSerie.Styles(i).Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(187, Byte), Integer)))
            Else
                cSerie.Styles(i).Text = cSerie.Points(i).YValues(0).ToString("#,##0")
                cSerie.Styles(i).Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(11, Byte), Integer)))
            End If

            i += 1
        Loop
        cSerie.Type = ChartSeriesType.Column
        grafico.Series.Add(cSerie)


        grafico.Title.Font = New System.Drawing.Font("segoe UI", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        grafico.Title.Visible = False
        grafico.Font = New System.Drawing.Font("segoe UI", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        grafico.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        If PrimoGrafico Then
            grafico.PrimaryYAxis.Title = My.Resources.Testerna_C
        Else
            grafico.PrimaryYAxis.Title = My.Resources.Psat_esterna_C
        End If

        grafico.PrimaryXAxis.Title = "Mesi"
        grafico.PrimaryYAxis.Font = New System.Drawing.Font("segoe UI", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        grafico.PrimaryXAxis.Font = New System.Drawing.Font("segoe UI", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' Sets the series-wide fill and border colour in addition to the per-point styles set
        ' above.
        grafico.Series(0).Style.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer)))
        grafico.Series(0).Style.Border.Color = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        grafico.PrimaryYAxis.Range.Min = 0
        If Max <> Single.MinValue Then
            ' The Y axis extends 10% above the largest value and is split into five intervals; for
            ' a largest value of 25, the maximum is 27.5 and the interval is 5.5.
            grafico.PrimaryYAxis.Range.Max = Max * 1.1
        End If

        grafico.PrimaryYAxis.Range.Interval = grafico.PrimaryYAxis.Range.Max / 5

        grafico.PrimaryYAxis.Format = "#,##0"
        If PrimoGrafico Then
            grafico.PrimaryYAxis.Format += ".0"
        End If

        grafico.PrimaryXAxis.Format = "#,##0.0"

        ' A range of -1 to the point count (12) leaves one empty slot on each side of the columns
        ' at 0 to 11.
        grafico.PrimaryXAxis.Range.Min = -1
        grafico.PrimaryXAxis.Range.Max = cSerie.Points.Count
        grafico.Redraw(True)

        grafico.EndUpdate()
        grafico.Refresh()

    End Sub


#End Region


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        ' The search button runs the same lookup as pressing Enter in txtComune.
        Mostra_Comune()
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        ' Runs on a worker thread and only stores the list in a field; no control is touched here.
        pAutoComplete = TERMOLOG.Archivi.Elementi.Comune.elencaComuniAutoComplete_SqlCE(False)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        ' Runs after DoWork ends, on the thread that started the worker, so the list can be
        ' attached to txtComune as its suggestion source.
        txtComune.AutoCompleteCustomSource = Me.pAutoComplete
        txtComune.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        txtComune.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
    End Sub


End Class
