' A WinForms user control that shows an hourly climate dataset, one record per hour, as a grid, a
' long-range chart and a single-day chart, and lets the user import, check, print and export it.
' The records live on MotoreOrario, in climate or climateTailored depending on Tailored, and are
' reached through DatiClima. New_Load fills the grid through Mostra once per load, guarded by the
' Ready flag, which also holds back chart redraws while calendars are set in code. Calendars 2 and
' 3 bound the long chart through gotoChart, which turns a date into an hour index. Grid clicks and
' calendar 1 drive the day chart through GraficoGriglia.
Imports System.IO
Imports RensaTra.Controlli
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Strumenti

Namespace MotoreOrario
Public Class ctrMotoreOrario_DatiClimatici

#Region "Definizioni e costanti"
    ''' <summary>
    ''' Filled by MostraGriglia with the record index at which each new week value starts, one entry
    ''' per change in week between consecutive records.
    ''' </summary>
    Private pIndici As New List(Of Integer)
    ''' <summary>
    ''' Keys passed to ColoreGrafico to pick a series colour; the values are not grid columns or
    ''' combo indices.
    ''' </summary>
    Public Enum E_QUALE_GRAFICO
        TEst = 0
        TInt = 1
        H = 2
        C = 3
        Sole = 4
    End Enum
    ''' <summary>
    ''' Grid column numbers, 1-based, in the order MostraGriglia writes them; the value array it
    ''' builds is 0-based, so column c lands at array index c - 1.
    ''' </summary>
    Private Enum E_COLONNA_CLIMA
        Passo = 1
        Giorno = 2
        Ora = 3
        TetaAir = 4
        VW = 5
        H = 6
        IsolN = 7
        IsolE = 8
        IsolS = 9
        IsolW = 10
        IsolH = 11
    End Enum
#End Region

#Region "Proprietà"
    ''' <summary>
    ''' Raised after a successful EPW or CSV import, carrying the imported location and the chosen
    ''' format, so the owner can store the new data.
    ''' </summary>
    Public Event DatiImportati(comune As Elementi.Comune, tipoFile As frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI)
    ''' <summary>
    ''' Raised only after the user confirms; this control does no recalculation itself, the handler
    ''' is expected to do it.
    ''' </summary>
    Public Event EliminaDatiImportati As EventHandler
    Private p_DatiClimaticiImportati As Boolean = False
    ''' <summary>
    ''' Routes to climateTailored or climate by Tailored, so Tailored must be set before any read or
    ''' write, or the other array is used.
    ''' </summary>
    Public Property DatiClima() As EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate()
        Get
            If Tailored Then
                Return MotoreOrario.climateTailored
            Else
                Return MotoreOrario.climate
            End If
        End Get
        Set(ByVal value As EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate())
            If Tailored Then
                MotoreOrario.climateTailored = value
            Else
                MotoreOrario.climate = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter also rewrites the origin label, so assigning it is the way to keep label and flag
    ''' in step.
    ''' </summary>
    Public Property DatiClimaticiImportati As Boolean
        Get
            Return p_DatiClimaticiImportati
        End Get
        Set(value As Boolean)
            p_DatiClimaticiImportati = value
            Me.lblDatiOrari_Origine.Text = IIf(value, "Dati climatici importati da file", "Dati climatici calcolati dalle informazioni del comune")
        End Set
    End Property
    Property Modificato As Boolean
    Property Tailored As Boolean = False
    Property MotoreOrario As clEN_ISO_DIS_52016
    Property Comune As Elementi.ComuneCalcoloDatiOrari
    ''' <summary>
    ''' Set True by Mostra once the grid is filled; while False, Mostra reloads and GraficoLungo and
    ''' gotoDate do nothing.
    ''' </summary>
    Property Ready As Boolean = False
    Private ReadOnly Property Grafico As Syncfusion.Windows.Forms.Chart.ChartControl
        Get
            Return Me.ChartControl1
        End Get
    End Property
    Private ReadOnly Property Griglia As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            Return Me.gridClima
        End Get
    End Property
#End Region

#Region "Load e Setup"
    ''' <summary>
    ''' initForm runs right after InitializeComponent because it needs the designer controls in
    ''' place; no data is shown until New_Load.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        initForm()
    End Sub
#End Region

#Region "Gestione della form"
    Private Sub ctrMotoreOrario_DatiClimatici_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        ' Space left in the tab once every grid column and a vertical scrollbar are taken out; the
        ' chart panel takes it only when more than 300 pixels remain.
        Dim dif As Single = Me.TabPageAdv1.ClientSize.Width - Me.Griglia.RangeInfoToRectangle(GridRangeInfo.Cols(1, Me.Griglia.ColCount)).Width - SystemInformation.VerticalScrollBarWidth
        If dif > 300 Then
            Me.PanelDataChart.Width = CInt(dif)
        End If
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Toggles the first panel of SplitContainer3; a click on the long chart does the same
        ' through PerformClick.
        Me.SplitContainer3.Panel1Collapsed = Not Me.SplitContainer3.Panel1Collapsed
    End Sub
    Private Sub chkMax_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMax.CheckedChanged
        GraficoLungo()
    End Sub
    Private Sub chkMedio_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMedio.CheckedChanged
        GraficoLungo()
    End Sub
    Private Sub chkMin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMin.CheckedChanged
        GraficoLungo()
    End Sub
    Private Sub ChartControl1_Click(sender As System.Object, e As System.EventArgs) Handles ChartControl1.Click
        Me.Button1.PerformClick()
    End Sub
    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        ' Ready goes False so the DateChanged handlers of the calendar do not redraw on each of
        ' the three assignments; it is put back and one redraw follows.
        Dim Oldready As Boolean = Me.Ready
        Me.Ready = False
        Dim _dataFine As Date = Me.MonthCalendar2.SelectionStart
        ' The end calendar gets the start day plus one, so the long chart spans a single day (24
        ' hour steps).
        _dataFine = DateAdd(DateInterval.Day, 1, _dataFine)
        Me.MonthCalendar3.TodayDate = _dataFine
        Me.MonthCalendar3.SelectionStart = _dataFine
        Me.MonthCalendar3.SelectionEnd = _dataFine
        Me.Ready = Oldready
        GraficoLungo()
    End Sub
    Private Sub LinkLabel3_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        On Error Resume Next
        Dim Oldready As Boolean = Me.Ready
        Me.Ready = False
        Dim _dataInizio As Date = Me.MonthCalendar2.SelectionStart
        ' Turns DayOfWeek, where Sunday is 0, into days since Monday: Sunday becomes 6, Thursday
        ' (4) becomes 3, Monday becomes 0.
        Dim settimana As Integer = CInt(_dataInizio.DayOfWeek)
        If settimana = 0 Then
            settimana = 6
        Else
            settimana -= 1
        End If
        Dim res As Integer
        ' On a Monday the start stays as it is; otherwise it moves back to the Monday of that
        ' week.
        If settimana > 0 Then
            _dataInizio = DateAdd(DateInterval.Day, -settimana, _dataInizio)
            res = Me.gotoChart(_dataInizio)
            ' gotoChart returns the hour index of the day; a negative value or one past the data
            ' means the Monday falls outside the dataset, so the start calendar goes to the first
            ' record.
            If res < 0 Or res >= Me.DatiClima.Length Then
                Me.Zoom_GoStart()
            Else
                Me.MonthCalendar2.TodayDate = _dataInizio
                Me.MonthCalendar2.SelectionStart = _dataInizio
                Me.MonthCalendar2.SelectionEnd = _dataInizio
            End If
        End If
        ' The end is seven days after the computed Monday, even when the start calendar was moved
        ' to the first record instead.
        Dim _dataFine As Date = DateAdd(DateInterval.Day, 7, _dataInizio)
        res = Me.gotoChart(_dataFine)
        ' When the week runs past the data, the end calendar is set to the last record day.
        If res < 0 Or res >= Me.DatiClima.Length Then
            Me.Zoom_GoLast()
        Else
            Me.MonthCalendar3.TodayDate = _dataFine
            Me.MonthCalendar3.SelectionStart = _dataFine
            Me.MonthCalendar3.SelectionEnd = _dataFine
        End If
        Me.Ready = Oldready
        GraficoLungo()
    End Sub
    Private Sub LinkLabel4_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        On Error Resume Next
        Dim Oldready As Boolean = Me.Ready
        Me.Ready = False
        Dim _dataInizio As Date = Me.MonthCalendar2.SelectionStart
        ' Start is the first day of the month shown in the start calendar.
        _dataInizio = New Date(_dataInizio.Year, _dataInizio.Month, 1)
        Dim res As Integer
        res = Me.gotoChart(_dataInizio)
        If res < 0 Or res >= Me.DatiClima.Length Then
            Me.Zoom_GoStart()
        Else
            Me.MonthCalendar2.TodayDate = _dataInizio
            Me.MonthCalendar2.SelectionStart = _dataInizio
            Me.MonthCalendar2.SelectionEnd = _dataInizio
        End If
        ' Adding the month's length to its first day gives the first day of the next month; for a
        ' 30-day month, day 1 plus 30 days.
        Dim _dataFine As Date = DateAdd(DateInterval.Day, Date.DaysInMonth(_dataInizio.Year, _dataInizio.Month), _dataInizio)
        res = Me.gotoChart(_dataFine)
        If res < 0 Or res >= Me.DatiClima.Length Then
            Me.Zoom_GoLast()
        Else
            Me.MonthCalendar3.TodayDate = _dataFine
            Me.MonthCalendar3.SelectionStart = _dataFine
            Me.MonthCalendar3.SelectionEnd = _dataFine
        End If
        Me.Ready = Oldready
        GraficoLungo()
    End Sub
    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ZoomTutto()
    End Sub
    ''' <summary>
    ''' A double-click on the step column toggles the jump panel; on any other column it toggles the
    ''' day chart, which is redrawn for the current cell first.
    ''' </summary>
    Private Sub gridClima_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridClima.CellDoubleClick
        Select Case e.ColIndex
            Case E_COLONNA_CLIMA.Passo
                ' mostraJumper collapses the panel when passed False, so passing the current
                ' Collapsed state inverts it.
                mostraJumper(Me.SplitContainer1.Panel1Collapsed)
            Case Else
                Me.diagrammaDati(Me.SplitContainer2.Panel2Collapsed)
        End Select
    End Sub
    Private Sub MonthCalendar2_DateChanged(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar2.DateChanged
        GraficoLungo()
    End Sub
    Private Sub MonthCalendar3_DateChanged(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar3.DateChanged
        GraficoLungo()
    End Sub
    Private Sub MonthCalendar1_DateSelected(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' DateSelected and DateChanged both scroll the grid, so both mouse picks and code-set
        ' dates move it.
        Me.gotoDate(e.Start)
    End Sub
    Private Sub MonthCalendar1_DateChanged(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        Me.gotoDate(e.Start)
    End Sub
    Private Sub LinkGiorno_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkGgFreddo.LinkClicked, LinkGgCaldo.LinkClicked
        On Error Resume Next
        ' The Tag holds the date stored by MostraGriglia; SetDate fires DateChanged on calendar 1,
        ' which scrolls the grid to that day.
        Me.MonthCalendar1.SetDate(sender.Tag)
    End Sub
    Private Sub gridClima_Resize(sender As Object, e As System.EventArgs) Handles gridClima.Resize
        On Error Resume Next
        ' The day column (2) gets whatever width columns 1 and 3 to last leave free, but never
        ' less than 80 pixels.
        Dim prevLastWidth As Integer = Me.gridClima.ColWidths.GetTotal(1, 1)
        Dim postsecondlastwidth As Integer = Me.gridClima.ColWidths.GetTotal(3, Me.gridClima.ColCount)
        Dim remainingSpace As Integer = Me.gridClima.ClientSize.Width - prevLastWidth - postsecondlastwidth
        If remainingSpace < 80 Then
            remainingSpace = 80
        End If
        Me.gridClima.ColWidths(2) = remainingSpace
    End Sub
    Private Sub gridClima_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridClima.CellClick
        ' Row 0 is the header row, so clicks on it do not redraw the day chart.
        If e.RowIndex > 0 Then
            GraficoGriglia(e.RowIndex, e.ColIndex)
        End If
    End Sub
    Private Sub TabControlAdv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv1.SelectedIndexChanged
        On Error Resume Next
        ' Tab 1 holds the long chart; it is redrawn each time it becomes the selected tab.
        If Me.TabControlAdv1.SelectedIndex = 1 Then
            GraficoLungo()
        End If
    End Sub
    Private Sub cmbGraph_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbGraph.SelectionChangeCommitted
        GraficoLungo()
    End Sub
    Private Sub btnDatiOrari_Elimina_Click(sender As Object, e As EventArgs) Handles btnDatiOrari_Elimina.Click
        On Error Resume Next
        Dim sMsg As String = "Vuoi eliminare i dati climatici orari importati per questo comune e ricalcolarli a partire dalle informazioni geografiche impostate?"
        ' OK only raises EliminaDatiImportati; deleting and recalculating is left to the handler.
        Using msg As New LogicalMsgBox(sMsg, "Ricalcola", My.Resources.Annulla2)
            If msg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                RaiseEvent EliminaDatiImportati(Me, e)
            End If
        End Using
    End Sub
    Private Sub btnDatiOrari_Load_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiOrari_Load.Click
        On Error Resume Next
        ImportaDaFile()
    End Sub
    Private Sub btnDatiOrari_Print_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiOrari_Print.Click
        On Error Resume Next
        If Not ControllaAbilitazione() Then Exit Sub
        ' The chart tab is selected first, which redraws the long chart through
        ' SelectedIndexChanged before it is printed.
        MostraDiagramma()
        Stampa(Me.Grafico)
    End Sub
    Private Sub btnDatiOrari_Chart_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiOrari_Chart.CheckedChanged
        On Error Resume Next
        MostraDati()
        ' The grid tab is shown before the day chart panel is toggled to match the button state.
        diagrammaDati(Me.btnDatiOrari_Chart.Checked)
    End Sub
    Private Sub btnDatiOrari_Jump_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiOrari_Jump.CheckedChanged
        Me.mostraJumper(Me.btnDatiOrari_Jump.Checked)
    End Sub
    Private Sub btnDatiOrari_Check_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiOrari_Check.Click
        Dim msg As String = String.Empty
        ' checkData fills msg with the problem found when it returns False; msg starts empty.
        If Not clEN_ISO_DIS_52016_Climate.checkData(Me.DatiClima, msg) Then
            MsgBox(msg, MsgBoxStyle.Exclamation, My.Resources.Errore)
        Else
            MsgBox(My.Resources.I_dati_sono_corretti, MsgBoxStyle.Information, My.Resources.Controllo)
        End If
    End Sub
    Private Sub TableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TableToolStripMenuItem.Click
        If Not ControllaAbilitazione() Then Exit Sub
        ' The grid tab is selected before export; ControllaAbilitazione may stop the export with a
        ' message.
        MostraDati()
        EsportaXLS(Me.Griglia)
    End Sub
    Private Sub ChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChartToolStripMenuItem.Click
        If Not ControllaAbilitazione() Then Exit Sub
        ' The chart tab is selected so the chart is current before its image is saved.
        MostraDiagramma()
        EsportaImmagine(Me.Grafico)
    End Sub
#End Region

#Region "Gestione del diagramma"
    Public Sub mostraJumper(ByVal valore As Boolean)
        On Error Resume Next

        MostraDati()

        ' Passing True shows the jump panel, passing False hides it.
        Me.SplitContainer1.Panel1Collapsed = Not (valore)
    End Sub
    Public Sub diagrammaDati(ByVal visibile As Boolean)
        On Error Resume Next

        ' The day chart is redrawn for the grid's current cell before the panel is shown or
        ' hidden.
        Dim riga As Integer = Me.Griglia.CurrentCell.RowIndex
        Dim colonna As Integer = Me.Griglia.CurrentCell.ColIndex
        GraficoGriglia(riga, colonna)

        Me.SplitContainer2.Panel2Collapsed = Not (visibile)
    End Sub
    Public Sub MostraDiagramma()
        ' Tab 1 is the long chart, tab 0 the grid; TabControlAdv1_SelectedIndexChanged redraws the
        ' chart on tab 1.
        Me.TabControlAdv1.SelectedIndex = 1
    End Sub
    Public Sub MostraDati()
        Me.TabControlAdv1.SelectedIndex = 0
    End Sub
#End Region

#Region "Gestione della griglia e del grafico"
    ''' <summary>
    ''' Public entry point after DatiClima changes; Mostra does nothing unless Ready has been set
    ''' False beforehand.
    ''' </summary>
    Public Sub New_Load()

        Mostra()

        ' The delete-and-recalculate button shows only for imported data on a location whose
        ' Italiano is True.
        btnDatiOrari_Elimina.Visible = p_DatiClimaticiImportati AndAlso Comune.Italiano

        ' Cleared here because a fresh load is not an edit; the import routines set it True again
        ' after this call.
        Me.Modificato = False
    End Sub
    Private Sub Mostra()
        On Error Resume Next

        ' A second call after a successful load returns at once, so callers must reset Ready to
        ' force a reload.
        If Me.Ready Then
            Return
        End If

        ' The grid is emptied before the null check, so a missing dataset leaves an empty grid.
        Me.Griglia.RowCount = 0
        If (Me.DatiClima Is Nothing) Then
            Return
        End If

        Me.PanelStatus.BringToFront()
        Me.PanelStatus.Visible = True
        ' DoEvents lets the status panel paint before the grid fill, which blocks the UI thread.
        Application.DoEvents()

        MostraGriglia()
        ' GraficoLungo, called through ZoomTutto, exits here because Ready is still False; the
        ' long chart is drawn on the next tab switch or range change.
        ZoomTutto()

        Me.PanelStatus.Visible = False
        Application.DoEvents()

        Me.Ready = True
    End Sub
    Private Sub initForm()
        On Error Resume Next

        ' Item order fixes the indices GraficoLungo reads from SelectedIndex: 0 air temperature, 1
        ' to 5 irradiance N, E, S, W, H, 6 wind speed, 7 humidity.
        Me.cmbGraph.Items.Add(ChrW(&H3B8) & "e" & ";air - " & "[" & ChrW(&HB0) & "]")
        Me.cmbGraph.Items.Add("Isol,N [W/m" & ChrW(&HB2) & "]")
        Me.cmbGraph.Items.Add("Isol,E [W/m" & ChrW(&HB2) & "]")
        Me.cmbGraph.Items.Add("Isol,S [W/m" & ChrW(&HB2) & "]")
        Me.cmbGraph.Items.Add("Isol,W [W/m" & ChrW(&HB2) & "]")
        Me.cmbGraph.Items.Add("Isol,H [W/m" & ChrW(&HB2) & "]")
        Me.cmbGraph.Items.Add("vw [m/s]")
        Me.cmbGraph.Items.Add("H [g/kg]")
        ' Index 1 selects the north irradiance chart by default.
        Me.cmbGraph.SelectedIndex = 1

        Me.TabControlAdv1.BackColor = Color.White
        Me.TabControlAdv1.InactiveTabColor = Color.White
        Me.TabControlAdv1.TabPanelBackColor = Color.White

        InizializzaGriglia()
        InizializzaGrafici()

        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        Me.btnDatiOrari_Esporta.Image = My.Resources.salva_16
        Me.btnDatiOrari_Load.Image = My.Resources.apri_16
        Me.btnDatiOrari_Print.Image = My.Resources.stampa_
        Me.btnDatiOrari_Esporta.Image = Immagini.Ridimensiona(My.Resources.esporta_24, 16)
        Me.btnDatiOrari_Chart.Image = My.Resources.visibile_16
        Me.btnDatiOrari_Jump.Image = My.Resources.freccia_sx
        Me.btnDatiOrari_Check.Image = My.Resources.check3
        Me.btnDatiOrari_Elimina.Image = My.Resources.aggiorna_16


        ' Setting Checked fires btnDatiOrari_Jump_Click, which shows the jump panel at start-up.
        Me.btnDatiOrari_Jump.Checked = True

        ' Goes through the property so the origin label starts as the computed-data text.
        Me.DatiClimaticiImportati = False
        Me.SplitContainer2.Panel2Collapsed = True
    End Sub

    Private Function ControllaAbilitazione() As Boolean
        On Error Resume Next

        ' When Academy() is True a message is shown and False returned; the text is Italian unless
        ' the UI culture name starts with "it" is false, then English.
        If Strumenti.AbilitazioneCache.Cache.Academy() Then
            Dim sMsg As String = "Questa funzione non è disponibile nella versione Academy"
            If Not System.Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then
                sMsg = "Academy version: you cannot load climate data"
            End If
            MsgBox(sMsg, MsgBoxStyle.Information, "TERMOLOG")
            Return False
        End If

        ' The module check shows its own message when the module is not enabled.
        If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.MotoreDinamico, True) Then
            Return False
        End If
        Return True
    End Function
    Public Sub ImportaDaFile()
        On Error Resume Next
        If Not ControllaAbilitazione() Then Exit Sub

        ' The import routine is chosen by the format picked in the dialog; cancelling does
        ' nothing.
        Using sceltaUI As New frmImportaDatiClimaticiScelta
            If sceltaUI.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Select Case sceltaUI.ImportazioneScelta
                    Case frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI.EPW
                        ImportaEPW()
                    Case frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI.CSV
                        ImportaCSV()
                End Select
            End If
        End Using
    End Sub
    Public Sub ImportaEPW()
        On Error Resume Next

        Dim comuneImportato As Archivi.Elementi.Comune = Nothing

        ' The helper returns True and fills comuneImportato on success; on False nothing here
        ' changes.
        If HelperMotoreOrario.ImportaDatiClimaticiDaEPW(Me, Tailored, comuneImportato) Then
            ' Unchecking these fires their CheckedChanged handlers, which switch to the grid tab
            ' and hide the day chart and jump panels.
            Me.btnDatiOrari_Chart.Checked = False
            Me.btnDatiOrari_Jump.Checked = False

            Me.DatiClimaticiImportati = True

            ' Ready must be False before New_Load, or Mostra would return without reloading the
            ' grid.
            Me.Ready = False
            ' A clone of the imported array is stored, through DatiClima, into climate or
            ' climateTailored according to Tailored.
            Me.DatiClima = comuneImportato.DatiClimaticiOrari.Clone()
            New_Load()

            ' Set after New_Load, which clears Modificato, so the import stays marked as a change.
            Modificato = True

            RaiseEvent DatiImportati(comuneImportato, frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI.EPW)
        End If
    End Sub
    Public Sub ImportaCSV()
        On Error Resume Next

        Dim comuneImportato As Archivi.Elementi.Comune = Nothing

        ' Same sequence as ImportaEPW; the CSV helper also receives the current location.
        If HelperMotoreOrario.ImportaDatiClimaticiDaCSV(Me, Tailored, Me.Comune, comuneImportato) Then
            Me.btnDatiOrari_Chart.Checked = False
            Me.btnDatiOrari_Jump.Checked = False

            Me.DatiClimaticiImportati = True

            Me.Ready = False
            Me.DatiClima = comuneImportato.DatiClimaticiOrari.Clone()
            New_Load()

            Modificato = True

            RaiseEvent DatiImportati(comuneImportato, frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI.CSV)
        End If
    End Sub

    ''' <summary>
    ''' Kept between calls so the previous preview dialog can be disposed before a new one is made.
    ''' </summary>
    Private printPreviewDialog1 As PrintPreviewDialog
    Public Sub Stampa(dove As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next

        If printPreviewDialog1 IsNot Nothing Then printPreviewDialog1.Dispose()
        printPreviewDialog1 = New PrintPreviewDialog()
        ' The preview prints the chart's own PrintDocument; ShowDialog is modal.
        printPreviewDialog1.Document = dove.PrintDocument
        printPreviewDialog1.ShowDialog()

    End Sub

    Private Sub InizializzaGriglia()
        Try
            ' BeginUpdate stops repaints during setup; EndUpdate in Finally runs even when a step
            ' throws.
            Me.Griglia.BeginUpdate()
            Strumenti.Griglia.initGriglia(Me.Griglia, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
            Strumenti.Griglia.PulisciGriglia(Me.Griglia)

            Strumenti.Griglia.GrigliaDefaultAlignRight(Me.Griglia)


            Me.Griglia.ShowRowHeaders = False
            Me.Griglia.RowCount = 0
            ' Eleven columns, one per E_COLONNA_CLIMA value; the row header column is hidden.
            Me.Griglia.ColCount = 11
            For run = 1 To Me.Griglia.ColCount
                Me.Griglia.ColStyles(run).CellType = GridCellTypeName.Static
                Me.Griglia.ColStyles(run).CellValueType = GetType(Double)
                Select Case run
                    ' Step and hour are whole numbers, temperature, wind and humidity get one
                    ' decimal, and the five irradiance columns three decimals and wider cells.
                    Case E_COLONNA_CLIMA.Passo, E_COLONNA_CLIMA.Ora
                        Me.Griglia.ColStyles(run).Format = "#,##0"
                        Griglia.ColWidths(run) = 60
                    Case E_COLONNA_CLIMA.TetaAir, E_COLONNA_CLIMA.VW, E_COLONNA_CLIMA.H
                        Me.Griglia.ColStyles(run).Format = "#,##0.0"
                        Griglia.ColWidths(run) = 60
                    Case Else
                        Me.Griglia.ColStyles(run).Format = "#,##0.000"
                        Griglia.ColWidths(run) = 80
                End Select
            Next
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.Giorno).HorizontalAlignment = GridHorizontalAlignment.Left
            ' The day column holds text such as "dd MMMM", so it is left aligned and typed as
            ' String instead of Double.
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.Giorno).CellValueType = GetType(String)

            'Intestazione
            Me.Griglia(0, E_COLONNA_CLIMA.Passo).Text = My.Resources.Passo2.ToLower
            Me.Griglia(0, E_COLONNA_CLIMA.Giorno).Text = My.Resources.giorno.ToLower
            Me.Griglia(0, E_COLONNA_CLIMA.Ora).Text = My.Resources.OraGiorno.ToLower
            Me.Griglia(0, E_COLONNA_CLIMA.TetaAir).Text = ChrW(&H3B8) & "e" & ",air" & vbCrLf & "[" & ChrW(&HB0) & "]"
            Me.Griglia(0, E_COLONNA_CLIMA.VW).Text = "vw" & vbCrLf & "[m/s]"
            Me.Griglia(0, E_COLONNA_CLIMA.H).Text = "H" & vbCrLf & "[g/kg]"
            Me.Griglia(0, E_COLONNA_CLIMA.IsolN).Text = "Isol" & " " & "N" & vbCrLf & "[W/m" & ChrW(&HB2) & "]"
            Me.Griglia(0, E_COLONNA_CLIMA.IsolE).Text = "Isol" & " " & "E" & vbCrLf & "[W/m" & ChrW(&HB2) & "]"
            Me.Griglia(0, E_COLONNA_CLIMA.IsolS).Text = "Isol" & " " & "S" & vbCrLf & "[W/m" & ChrW(&HB2) & "]"
            Me.Griglia(0, E_COLONNA_CLIMA.IsolW).Text = "Isol" & " " & "W" & vbCrLf & "[W/m" & ChrW(&HB2) & "]"
            Me.Griglia(0, E_COLONNA_CLIMA.IsolH).Text = "Isol" & " " & "H" & vbCrLf & "[W/m" & ChrW(&HB2) & "]"

            Me.Griglia.ColStyles(E_COLONNA_CLIMA.Passo).CellTipText = My.Resources.Passo_di_calcolo
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.Giorno).CellTipText = My.Resources.giorno
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.Ora).CellTipText = My.Resources.ora_del_giorno0
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.TetaAir).CellTipText = My.Resources.temperatura_dell_aria_esterna
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.VW).CellTipText = My.Resources.velocità_del_vento
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.H).CellTipText = My.Resources.quantità_di_umidità
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.IsolN).CellTipText = My.Resources.radiazione_solare_diretta_inci
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.IsolE).CellTipText = My.Resources.radiazione_solare_diretta_inci0
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.IsolS).CellTipText = My.Resources.radiazione_solare_diretta_inci1
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.IsolW).CellTipText = My.Resources.radiazione_solare_diretta_inci2
            Me.Griglia.ColStyles(E_COLONNA_CLIMA.IsolH).CellTipText = My.Resources.radiazione_solare_diretta_inci3
            ' Headers are two lines (label and unit split by vbCrLf), hence 1.75 times the default
            ' height.
            Me.Griglia.RowHeights(0) = CInt(Me.Griglia.DefaultRowHeight * 1.75)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            Me.Griglia.EndUpdate()
        End Try
    End Sub
    Private Sub MostraGriglia()
        On Error Resume Next

        Dim run As Integer
        Dim currRow As Integer = 1
        Dim bLeftThin As New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Solid, Color.FromArgb(147, 154, 163), GridBorderWeight.Thin)
        Dim bLefThick As New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Solid, Color.FromArgb(147, 154, 163), GridBorderWeight.Thin)
        Dim bTopBottomThick As New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Solid, Color.Gray, GridBorderWeight.Medium)
        Dim arrGiorni As New List(Of String)

        Me.Griglia.BeginUpdate()
        Me.Griglia(0, E_COLONNA_CLIMA.Passo).Borders.Left = bLefThick
        ' One grid row per hourly record; grid row r shows record r - 1.
        Me.Griglia.RowCount = Me.DatiClima.Length

        ' Values are collected in an array and written in one PopulateValues call instead of cell
        ' by cell.
        Dim arrDati_object(0 To Me.Griglia.RowCount - 1, 0 To Me.Griglia.ColCount - 1) As Object

        Me.pIndici.Clear()

        For run = 0 To Me.DatiClima.Length - 1
            ' Hour 1 opens a day, so its row gets a top border.
            If Me.DatiClima(run).hour = 1 Then
                Me.Griglia.RowStyles(currRow).Borders.Top = bLefThick
            End If
            If run < Me.DatiClima.Length - 1 Then
                ' When the next record is in another month, the row of that next record (currRow +
                ' 1) gets a medium top border and a silver background, marking the first hour of
                ' the new month.
                If Me.DatiClima(run).month <> Me.DatiClima(run + 1).month Then
                    Me.Griglia.RowStyles(currRow + 1).Borders.Top = bTopBottomThick
                    Me.Griglia.RowStyles(currRow + 1).BackColor = Color.Silver
                End If
            End If

            ' The step column is 1-based: record 0 shows as step 1.
            arrDati_object(currRow - 1, 0) = run + 1
            arrDati_object(currRow - 1, 1) = Me.DatiClima(run).Data.ToString("dd MMMM")
            arrDati_object(currRow - 1, 2) = Me.DatiClima(run).hour

            arrDati_object(currRow - 1, 3) = Me.DatiClima(run).tetae_air
            arrDati_object(currRow - 1, 4) = Me.DatiClima(run).vw
            arrDati_object(currRow - 1, 5) = Me.DatiClima(run).H
            arrDati_object(currRow - 1, 6) = Me.DatiClima(run).I_sol_N
            arrDati_object(currRow - 1, 7) = Me.DatiClima(run).I_sol_E
            arrDati_object(currRow - 1, 8) = Me.DatiClima(run).I_sol_S
            arrDati_object(currRow - 1, 9) = Me.DatiClima(run).I_sol_W
            arrDati_object(currRow - 1, 10) = Me.DatiClima(run).I_sol_H

            Me.Griglia(currRow, E_COLONNA_CLIMA.Passo).Borders.Left = bLeftThin
            Dim giornoCalendario As String = String.Format("{0}", Me.DatiClima(run).week.ToString)
            ' A new week value is recorded only when it differs from the last one kept, so pIndici
            ' gets one entry per run of equal week values.
            If arrGiorni.Count = 0 OrElse arrGiorni(arrGiorni.Count - 1) <> giornoCalendario Then

                arrGiorni.Add(giornoCalendario)
                pIndici.Add(run)
            End If

            currRow += 1
        Next

        Me.Griglia.PopulateValues(GridRangeInfo.Cells(1, 1, Me.Griglia.RowCount, Me.Griglia.ColCount), arrDati_object)

        ' Columns 4 to 6 (temperature, wind, humidity) and 7 to 11 (irradiance) get two background
        ' shades.
        For l As Integer = 4 To 6
            Me.Griglia.ColStyles(l).BackColor = Color.WhiteSmoke
        Next
        For l As Integer = 7 To 11
            Me.Griglia.ColStyles(l).BackColor = Color.FromArgb(220, 220, 220)
        Next

        Me.Griglia.EndUpdate()

        ' Calendar 1 starts on the date of the first record.
        Dim inizioCalendario As New Date(DatiClima(0).year, DatiClima(0).month, DatiClima(0).monthday)

        Me.MonthCalendar1.TodayDate = inizioCalendario
        Me.MonthCalendar1.SelectionStart = inizioCalendario
        Me.MonthCalendar1.SelectionEnd = inizioCalendario

        ' MedieGiornaliere fills MediaGiornaliera, which the next lines read.
        Me.MotoreOrario.MedieGiornaliere()

        Dim ciMedio As clEN_ISO_DIS_52016_Media
        Dim laData As Date

        ' The daily-mean record returned by Max() on air temperature supplies the date behind the
        ' warmest-day link, and Min() the coldest-day link.
        ciMedio = Me.MotoreOrario.MediaGiornaliera.tetae_air.Max()
        laData = New Date(ciMedio.Anno, ciMedio.Mese, ciMedio.Giorno)
        Me.LinkGgCaldo.Tag = laData

        ciMedio = Me.MotoreOrario.MediaGiornaliera.tetae_air.Min()
        laData = New Date(ciMedio.Anno, ciMedio.Mese, ciMedio.Giorno)
        Me.LinkGgFreddo.Tag = laData



    End Sub

    Private Sub gotoDate(data As Date)
        On Error Resume Next
        ' Skipped until the grid is loaded, since the date is turned into a grid row.
        If Not Me.Ready Then
            Exit Sub
        End If
        Dim inizioCalendario As New Date(DatiClima(0).year, DatiClima(0).month, DatiClima(0).monthday)
        data = data.Date

        ' Days between the chosen date and the first record, taken as absolute, turned into a
        ' 1-based row of the first hour of that day. Example: two days after the first record
        ' gives 2, then 48, then row 49, which shows record 48.
        Dim giorno As Integer = CInt(Math.Abs(DateDiff(DateInterval.Day, data, inizioCalendario, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)))

        ' Zero stays zero, so the first day gives row 1.
        If giorno > 0 Then giorno *= 24
        giorno += 1
        Me.Griglia.TopRowIndex = giorno
        ' The current column is kept, so the day chart shows the same quantity for the new day.
        Me.Griglia.CurrentCell.MoveTo(giorno, Me.Griglia.CurrentCell.ColIndex, GridSetCurrentCellOptions.ScrollInView)

        Dim riga As Integer = Me.Griglia.CurrentCell.RowIndex
        Dim colonna As Integer = Me.Griglia.CurrentCell.ColIndex
        GraficoGriglia(riga, colonna)

        Me.ToolTip1.SetToolTip(Me.MonthCalendar1, data.ToLongDateString)
    End Sub

    Private Sub InizializzaGrafici()
        On Error Resume Next
        Me.initGrafico(Me.ChartControl1)
        ' The long chart's X axis carries week numbers as custom labels, hence the user label
        ' mode.
        Me.ChartControl1.PrimaryXAxis.Title = "Numero della settimana"
        Me.ChartControl1.PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.UserMode
        Me.ChartControl1.PrimaryXAxis.LabelRotate = True
        Me.ChartControl1.PrimaryXAxis.LabelRotateAngle = -90

        ' The day chart gets the same base styling; its X axis labels are hours.
        Me.initGrafico(Me.ChartControl2)
        Me.ChartControl2.PrimaryXAxis.Title = "h"
        Me.ChartControl2.PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.UserMode
        Me.ChartControl2.PrimaryXAxis.LabelRotate = True
        Me.ChartControl2.PrimaryXAxis.LabelRotateAngle = -90
    End Sub
#Region "Grafico"
    ''' <summary>
    ''' Renders the air temperature chart and the five irradiance charts in turn and saves each as a
    ''' JPEG with a fixed name in the temp folder. Setting SelectedIndex in code does not raise
    ''' SelectionChangeCommitted, so GraficoLungo is called by hand after each change. Grid lines
    ''' are turned off and stay off afterwards.
    ''' </summary>
    Public Sub EsportazioneGraficiStampa()
        On Error Resume Next

        Me.Grafico.PrimaryXAxis.DrawGrid = False
        Me.Grafico.PrimaryYAxis.DrawGrid = False
        Me.cmbGraph.SelectedIndex = 0 'TEst
        GraficoLungo()
        Me.Grafico.SaveImage(Path.Combine(ClGlobal.folderTemp, "chartDiagnosiTemp.jpg"))

        Me.cmbGraph.SelectedIndex = 1 'IsolN
        GraficoLungo()
        Me.Grafico.SaveImage(Path.Combine(ClGlobal.folderTemp, "chartDiagnosiIsolN.jpg"))

        Me.cmbGraph.SelectedIndex = 2 'IsolE
        GraficoLungo()
        Me.Grafico.SaveImage(Path.Combine(ClGlobal.folderTemp, "chartDiagnosiIsolE.jpg"))

        Me.cmbGraph.SelectedIndex = 3 'IsolS
        GraficoLungo()
        Me.Grafico.SaveImage(Path.Combine(ClGlobal.folderTemp, "chartDiagnosiIsolS.jpg"))

        Me.cmbGraph.SelectedIndex = 4 'IsolW
        GraficoLungo()
        Me.Grafico.SaveImage(Path.Combine(ClGlobal.folderTemp, "chartDiagnosiIsolW.jpg"))

        Me.cmbGraph.SelectedIndex = 5 'IsolH
        GraficoLungo()
        Me.Grafico.SaveImage(Path.Combine(ClGlobal.folderTemp, "chartDiagnosiIsolH.jpg"))

    End Sub
    ''' <summary>
    ''' Draws the long chart between the days in calendars 2 and 3 for the quantity chosen in
    ''' cmbGraph. Above 1680 hours (70 days) it plots one point per 24 records with mean, minimum
    ''' and maximum series; otherwise every hour is plotted. Does nothing until Ready is True.
    ''' </summary>
    Private Sub GraficoLungo()
        On Error Resume Next
        If Not Me.Ready Then Exit Sub

        Me.ChartControl1.BeginUpdate()
        Me.ChartControl1.ImprovePerformance = True
        Me.ChartControl1.CalcRegions = False
        Me.ChartControl1.Series.Clear()
        Me.ChartControl1.PrimaryXAxis.Labels.Clear()
        Me.ChartControl1.PrimaryYAxis.Labels.Clear()
        Me.ChartControl1.Indexed = True
        ' Hour indices of the first hour of each selected day; either may be negative or past the
        ' data.
        Dim indexInizio As Integer = Me.gotoChart(Me.MonthCalendar2.SelectionStart)
        Dim indexFine As Integer = Me.gotoChart(Me.MonthCalendar3.SelectionStart)
        Dim step1Temp As Double
        Dim valore As Double
        Dim maxScala As Double
        Dim minScala As Double
        Dim tipo As String
        Dim coloreFamiglia As Color
        Dim coloreLinea As Color
        Dim coloreSimbolo As Color

        Dim seTempMax As ChartSeries
        Dim seTempMedia As ChartSeries
        Dim seTempMin As ChartSeries
        Dim font As Font
        Dim lungo As Boolean

        Dim count As Integer
        Dim minValue As Double
        Dim maxValue As Double
        Dim numMedio As Double, valMedio As Double
        Dim settimana As Integer

        ' Either index outside the data shows the no-data text and leaves the chart empty.
        If indexInizio < 0 OrElse indexFine < 0 OrElse indexInizio > Me.DatiClima.Length - 1 OrElse indexFine > Me.DatiClima.Length - 1 Then
            Me.ChartControl1.Text = My.Resources.non_sono_disponibili_dati_per_
        Else
            Me.ChartControl1.Text = ""
            ' The end must come after the start; equal days leave the chart empty with no message.
            If Not Me.DatiClima Is Nothing AndAlso Me.DatiClima.Length > 1 AndAlso indexFine > indexInizio Then

                maxScala = Double.MinValue
                minScala = Double.MaxValue

                ' Colour family and tick step for the Y rounding in Migliora: 5 for temperature,
                ' 50 for irradiance, 1 for wind and humidity.
                Select Case Me.cmbGraph.SelectedIndex
                    Case 0
                        coloreFamiglia = Me.ColoreGrafico(E_QUALE_GRAFICO.TEst)
                        step1Temp = 5
                    Case 1, 2, 3, 4, 5
                        coloreFamiglia = Me.ColoreGrafico(E_QUALE_GRAFICO.Sole)
                        step1Temp = 50
                    Case 6, 7
                        coloreFamiglia = Me.ColoreGrafico(E_QUALE_GRAFICO.TInt)
                        step1Temp = 1
                End Select
                coloreLinea = Color.Black
                coloreSimbolo = Color.Gray

                seTempMedia = Me.CreaSerie(coloreFamiglia, 1, ChartSymbolShape.None, coloreFamiglia, 1)
                seTempMedia.Type = ChartSeriesType.Line

                seTempMax = Me.CreaSerie(coloreSimbolo, 1, ChartSymbolShape.None, coloreFamiglia, 1)
                seTempMax.Type = ChartSeriesType.Line

                seTempMin = Me.CreaSerie(coloreLinea, 1, ChartSymbolShape.None, coloreFamiglia, 1)
                seTempMin.Type = ChartSeriesType.Line

                font = New Font("Verdana", 7)

                ' More than 1680 hours switches to daily points; the checkboxes that pick mean,
                ' min and max are shown only then.
                lungo = (indexFine - indexInizio) > 1680

                Me.chkMax.Visible = lungo
                Me.chkMin.Visible = lungo
                Me.chkMedio.Visible = lungo

                valMedio = 0
                count = 0
                minValue = Double.MaxValue
                maxValue = Double.MinValue
                numMedio = 0

                ' Indices outside the array are skipped, so a range reaching past the data plots
                ' only what exists.
                For i = indexInizio To indexFine
                    If i < 0 OrElse i >= Me.DatiClima.Length Then Continue For
                    Select Case Me.cmbGraph.SelectedIndex
                        Case 0
                            valore = Me.DatiClima(i).tetae_air
                        Case 1
                            valore = Me.DatiClima(i).I_sol_N
                        Case 2
                            valore = Me.DatiClima(i).I_sol_E
                        Case 3
                            valore = Me.DatiClima(i).I_sol_S
                        Case 4
                            valore = Me.DatiClima(i).I_sol_W
                        Case 5
                            valore = Me.DatiClima(i).I_sol_H
                        Case 6
                            valore = Me.DatiClima(i).vw
                        Case 7
                            valore = Me.DatiClima(i).H
                    End Select
                    If lungo Then
                        ' After 24 accumulated values a daily point is written at X = day counter;
                        ' valore is replaced by the mean before it feeds the Y range below.
                        If count = 24 Then
                            valore = valMedio / 24
                            seTempMedia.Points.Add(numMedio, valore)

                            ' seTempMin receives the daily maxima and seTempMax the daily minima.
                            seTempMin.Points.Add(numMedio, maxValue)
                            seTempMax.Points.Add(numMedio, minValue)

                            ' A week label is added when the record's week differs from the last
                            ' labelled one; settimana starts at 0.
                            If Me.DatiClima(i).week <> settimana Then
                                tipo = Me.DatiClima(i).week.ToString
                                Me.ChartControl1.PrimaryXAxis.Labels.Add(New ChartAxisLabel(tipo, Color.Black, font, numMedio))
                                settimana = Me.DatiClima(i).week
                            End If
                            valMedio = 0
                            minValue = Double.MaxValue
                            maxValue = Double.MinValue
                            count = 0
                            numMedio += 1
                        End If
                        ' Zero readings count toward the daily mean but not toward the daily
                        ' minimum and maximum.
                        If valore <> 0 Then
                            minValue = Math.Min(valore, minValue)
                        End If
                        If valore <> 0 Then
                            maxValue = Math.Max(valore, maxValue)
                        End If
                        valMedio += valore
                        count += 1
                    Else

                        ' In hourly mode the X value is the record index itself.
                        seTempMedia.Points.Add(i, valore)

                        numMedio = i
                        ' A label showing the week is placed at records where day is 1 and hour is
                        ' 1, at an offset from the start index.
                        If Me.DatiClima(i).hour = 1 AndAlso Me.DatiClima(i).day = 1 Then
                            tipo = Me.DatiClima(i).week.ToString
                            Me.ChartControl1.PrimaryXAxis.Labels.Add(New ChartAxisLabel(tipo, Color.Black, font, (numMedio - indexInizio)))
                        End If

                    End If
                    maxScala = Math.Max(maxScala, valore)
                    minScala = Math.Min(minScala, valore)
                Next

                seTempMedia.EnableStyles = False
                seTempMedia.Style.DisplayShadow = False

                seTempMax.EnableStyles = False
                seTempMax.Style.DisplayShadow = False

                seTempMin.EnableStyles = False
                seTempMin.Style.DisplayShadow = False

                ' Pads the Y range by a tenth on each side and snaps it outward to multiples of
                ' step1Temp.
                Migliora(maxScala, minScala, step1Temp)

                If lungo Then
                    Me.ChartControl1.PrimaryXAxis.Range.Min = -1
                    ' The daily X axis runs from -1 to the last day counter; the hourly one from
                    ' one before the start index to the end index.
                    Me.ChartControl1.PrimaryXAxis.Range.Max = numMedio
                Else
                    Me.ChartControl1.PrimaryXAxis.Range.Min = indexInizio - 1
                    Me.ChartControl1.PrimaryXAxis.Range.Max = indexFine
                End If

                ' Over 840 points the X interval is 168, else 24.
                If seTempMedia.Points.Count > 840 Then
                    Me.ChartControl1.PrimaryXAxis.Range.Interval = 14 * 12
                Else
                    Me.ChartControl1.PrimaryXAxis.Range.Interval = 24
                End If
                Me.ChartControl1.PrimaryYAxis.Range.Min = minScala
                Me.ChartControl1.PrimaryYAxis.Range.Max = maxScala
                ' Ten Y intervals across the padded range.
                Me.ChartControl1.PrimaryYAxis.Range.Interval = (maxScala - minScala) / 10

                Me.ChartControl1.PrimaryYAxis.LineType.ForeColor = Color.FromArgb(197, 197, 197)
                Me.ChartControl1.PrimaryXAxis.LineType.ForeColor = Color.FromArgb(197, 197, 197)


                Me.ChartControl1.PrimaryYAxis.Title = ""

                ' Title is the combo text followed by the start and end days.
                Me.ChartControl1.Titles(0).Text = Me.cmbGraph.Text & " - " & Me.MonthCalendar2.SelectionStart.ToString("dd/MMM") & ChrW(&H2192) & Me.MonthCalendar3.SelectionStart.ToString("dd/MMM")

                ' The mean series is always drawn in hourly mode; in daily mode only when chkMedio
                ' is checked.
                If Not lungo OrElse (lungo AndAlso Me.chkMedio.Checked) Then
                    Me.ChartControl1.Series.Add(seTempMedia)
                End If
                If lungo Then
                    ' chkMin adds seTempMax, which holds the minima, and chkMax adds seTempMin,
                    ' which holds the maxima.
                    If Me.chkMin.Checked Then Me.ChartControl1.Series.Add(seTempMax)
                    If Me.chkMax.Checked Then Me.ChartControl1.Series.Add(seTempMin)
                End If

            End If
        End If
        Me.ChartControl1.EndUpdate()
        Me.ChartControl1.Refresh()
    End Sub

    ''' <summary>
    ''' Draws the 24 hours of the day that contains the given grid row, for the quantity of the
    ''' given column; other columns, including step, day and hour, plot air temperature.
    ''' </summary>
    Private Sub GraficoGriglia(riga As Integer, colonna As Integer)
        On Error Resume Next

        Dim coloreFamiglia As Color
        Select Case colonna
            Case E_COLONNA_CLIMA.VW
                coloreFamiglia = Me.ColoreGrafico(E_QUALE_GRAFICO.TInt)
            Case E_COLONNA_CLIMA.H
                coloreFamiglia = Me.ColoreGrafico(E_QUALE_GRAFICO.TEst)
            Case E_COLONNA_CLIMA.IsolN, E_COLONNA_CLIMA.IsolE, E_COLONNA_CLIMA.IsolS, E_COLONNA_CLIMA.IsolW, E_COLONNA_CLIMA.IsolH
                coloreFamiglia = Me.ColoreGrafico(E_QUALE_GRAFICO.Sole)
            Case Else
                coloreFamiglia = Me.ColoreGrafico(E_QUALE_GRAFICO.TEst)
        End Select
        Dim colorePoints As Color = Color.FromArgb(141, 139, 189)

        Dim seTemp As ChartSeries = Me.CreaSerie(coloreFamiglia, 2, ChartSymbolShape.Star, coloreFamiglia, 4)
        seTemp.Type = ChartSeriesType.Line

        Me.ChartControl2.BeginUpdate()

        Me.ChartControl2.PrimaryXAxis.Labels.Clear()
        Me.ChartControl2.Series.Clear()

        If Not Me.DatiClima Is Nothing AndAlso Me.DatiClima.Length > 1 Then

            ' Grid row r shows record r - 1; row 0, the header, maps to record 0.
            Dim index As Integer = IIf(riga > 0, riga - 1, 0)
            Dim valore As Double
            Dim maxScala As Double = Double.MinValue
            Dim minScala As Double = Double.MaxValue
            ' Steps back to hour 1 of the same day. Example: row 50 gives record 49; if its hour
            ' is 2, the day starts at record 48.
            index -= (Me.DatiClima(index).hour - 1)
            Dim numDato As Integer = 1

            Dim font As Font
            Dim tipo As String

            ' Always 24 records from the day's first hour, plotted at X 1 to 24.
            For i = index To index + 23
                Select Case colonna
                    Case E_COLONNA_CLIMA.VW
                        valore = Me.DatiClima(i).vw
                    Case E_COLONNA_CLIMA.H
                        valore = Me.DatiClima(i).H
                    Case E_COLONNA_CLIMA.IsolN
                        valore = Me.DatiClima(i).I_sol_N
                    Case E_COLONNA_CLIMA.IsolE
                        valore = Me.DatiClima(i).I_sol_E
                    Case E_COLONNA_CLIMA.IsolS
                        valore = Me.DatiClima(i).I_sol_S
                    Case E_COLONNA_CLIMA.IsolW
                        valore = Me.DatiClima(i).I_sol_W
                    Case E_COLONNA_CLIMA.IsolH
                        valore = Me.DatiClima(i).I_sol_H
                    Case Else
                        valore = Me.DatiClima(i).tetae_air
                End Select

                seTemp.Points.Add(numDato, valore)

                maxScala = Math.Max(maxScala, valore)
                minScala = Math.Min(minScala, valore)
                numDato += 1
            Next

            Me.ChartControl2.Series.Add(seTemp)

            Me.ChartControl2.ShowToolTips = True
            seTemp.PointsToolTipFormat = "{2}"
            seTemp.SeriesToolTipFormat = ""
            ' Each point gets its own tooltip with its X and Y values.
            For xxx = 0 To seTemp.Points.Count - 1
                seTemp.Styles(xxx).ToolTip = String.Format("X = {0}, Y = {1}", seTemp.Points(xxx).X.ToString, seTemp.Points(xxx).YValues(0))
            Next

            font = New Font("Verdana", 7)

            For i = 1 To 24
                tipo = i.ToString
                Me.ChartControl2.PrimaryXAxis.Labels.Add(New ChartAxisLabel(tipo, colorePoints, font, i - 1))
            Next

            ' Pads the Y range by a tenth each side with no rounding to steps.
            Migliora(maxScala, minScala)

            Me.ChartControl2.PrimaryXAxis.Range.Min = 1
            Me.ChartControl2.PrimaryXAxis.Range.Max = 24
            Me.ChartControl2.PrimaryXAxis.Range.Interval = 24
            Me.ChartControl2.PrimaryXAxis.Title = "ora"
            Me.ChartControl2.PrimaryXAxis.ForeColor = colorePoints
            Me.ChartControl2.PrimaryXAxis.LineType.ForeColor = Color.FromArgb(197, 197, 197)

            Me.ChartControl2.PrimaryYAxis.Range.Min = minScala
            Me.ChartControl2.PrimaryYAxis.Range.Max = maxScala
            Me.ChartControl2.PrimaryYAxis.Range.Interval = (maxScala - minScala) / 10
            Me.ChartControl2.PrimaryYAxis.Title = ""
            Me.ChartControl2.PrimaryYAxis.ForeColor = colorePoints
            Me.ChartControl2.PrimaryYAxis.LineType.ForeColor = Color.FromArgb(197, 197, 197)

            ' Title is the column header on one line plus the day's date.
            Me.ChartControl2.Titles(0).Text = Me.Griglia(0, colonna).Text.Replace(vbCrLf, " ") & " - " & Me.DatiClima(index).Data.Date.ToString("dd/MMM")
        End If
        Me.ChartControl2.EndUpdate()
        Me.ChartControl2.Refresh()
    End Sub
    ''' <summary>
    ''' Turns a date into the index of the first hour of that day, counted from the first record of
    ''' MotoreOrario.climate. Also refreshes the tooltips of calendars 2 and 3.
    ''' </summary>
    Private Function gotoChart(data As Date) As Integer
        On Error Resume Next

        Dim inizioMese As New Date(Me.MotoreOrario.climate(0).year, Me.MotoreOrario.climate(0).month, Me.MotoreOrario.climate(0).monthday)

        data = data.Date

        ' Gives the index of the first hour of the day: whole days since the first record times
        ' 24. Example with data starting 1 January: 3 January is 2 days, so 48. 1 January gives
        ' 0. Dates before the start give a negative result, which callers treat as out of range.
        Dim ore As Integer = CInt(DateDiff(DateInterval.Day, inizioMese, data, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
        ore *= 24
        ' Tooltips are updated on every call, so any range calculation refreshes them.
        Me.ToolTip1.SetToolTip(Me.MonthCalendar2, Me.MonthCalendar2.SelectionStart.ToLongDateString)
        Me.ToolTip1.SetToolTip(Me.MonthCalendar3, Me.MonthCalendar3.SelectionStart.ToLongDateString)
        Return ore
    End Function

    ''' <summary>
    ''' Sets calendar 3 to the last day and calendar 2 to the first, then redraws once.
    ''' </summary>
    Private Sub ZoomTutto()
        On Error Resume Next
        Zoom_GoLast()
        Zoom_GoStart()
        GraficoLungo()
    End Sub
    Private Sub Zoom_GoStart()
        On Error Resume Next

        ' Ready is held False so the DateChanged handler does not redraw for each assignment; the
        ' earlier value is then restored.
        Dim oldready As Boolean = Me.Ready
        Me.Ready = False
        ' Calendar 2 is set to the date of the first record.
        Me.MonthCalendar2.TodayDate = New Date(Me.MotoreOrario.climate(0).year, Me.MotoreOrario.climate(0).month, Me.MotoreOrario.climate(0).monthday)
        Me.MonthCalendar2.SelectionStart = New Date(Me.MotoreOrario.climate(0).year, Me.MotoreOrario.climate(0).month, Me.MotoreOrario.climate(0).monthday)
        Me.MonthCalendar2.SelectionEnd = New Date(Me.MotoreOrario.climate(0).year, Me.MotoreOrario.climate(0).month, Me.MotoreOrario.climate(0).monthday)
        Me.Ready = oldready
    End Sub
    Private Sub Zoom_GoLast()
        On Error Resume Next

        Dim oldready As Boolean = Me.Ready
        Me.Ready = False

        ' The last record's date sets calendar 3, so the range ends on the last day in the data.
        Dim index As Integer = Me.DatiClima.Length - 1

        Me.MonthCalendar3.TodayDate = New Date(Me.MotoreOrario.climate(index).year, Me.MotoreOrario.climate(index).month, Me.MotoreOrario.climate(index).monthday)
        Me.MonthCalendar3.SelectionStart = New Date(Me.MotoreOrario.climate(index).year, Me.MotoreOrario.climate(index).month, Me.MotoreOrario.climate(index).monthday)
        Me.MonthCalendar3.SelectionEnd = New Date(Me.MotoreOrario.climate(index).year, Me.MotoreOrario.climate(index).month, Me.MotoreOrario.climate(index).monthday)
        Me.Ready = oldready
    End Sub

#End Region


#Region "Comuni per il Grafico"
    ''' <summary>
    ''' Shared base styling for both charts; it clears the titles and adds one, so later code can
    ''' always write Titles(0).
    ''' </summary>
    Public Shared Sub initGrafico(grafo As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next

        ' Mouse actions are off and the chart is indexed; GraficoLungo turns CalcRegions off again
        ' for speed on the long chart.
        grafo.DropSeriesPoints = True
        grafo.ImprovePerformance = True
        grafo.MouseAction = ChartMouseAction.None
        grafo.CalcRegions = True
        grafo.Indexed = True

        grafo.Title.Font = New Font("Tahoma", 8)
        grafo.Title.Visible = True
        grafo.AddRandomSeries = False
        grafo.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        grafo.PrimaryXAxis.DrawGrid = True
        grafo.PrimaryXAxis.GridLineType.ForeColor = Color.Silver
        grafo.PrimaryXAxis.GridLineType.PenType = Drawing2D.PenType.SolidColor
        grafo.PrimaryXAxis.LineType.ForeColor = Color.Silver
        grafo.PrimaryXAxis.LineType.PenType = Drawing2D.PenType.SolidColor
        grafo.PrimaryXAxis.Title = ""
        grafo.PrimaryXAxis.ValueType = ChartValueType.Double
        grafo.PrimaryXAxis.Font = New Font("Tahoma", 7)
        grafo.PrimaryXAxis.ForeColor = Color.Black
        grafo.PrimaryXAxis.TitleColor = Color.Black
        grafo.PrimaryXAxis.TitleFont = New Font("Tahoma", 7)

        grafo.PrimaryYAxis.DrawGrid = True
        grafo.PrimaryYAxis.GridLineType.ForeColor = Color.Silver
        grafo.PrimaryYAxis.GridLineType.PenType = Drawing2D.PenType.SolidColor
        grafo.PrimaryYAxis.LineType.ForeColor = Color.Silver
        grafo.PrimaryYAxis.LineType.PenType = Drawing2D.PenType.SolidColor
        grafo.PrimaryYAxis.Title = ""
        grafo.PrimaryYAxis.ValueType = ChartValueType.Double
        grafo.PrimaryYAxis.Font = New Font("Tahoma", 7)
        grafo.PrimaryYAxis.ForeColor = Color.Black
        grafo.PrimaryYAxis.TitleColor = Color.Black
        grafo.PrimaryYAxis.TitleFont = New Font("Tahoma", 7)

        grafo.Titles.Clear()
        grafo.Titles.Add(New Syncfusion.Windows.Forms.Chart.ChartTitle)
        grafo.Titles(0).Font = New Font("Verdana", 8)
        grafo.Titles(0).ForeColor = Color.Black
        grafo.Titles(0).Visible = True
        grafo.Titles(0).Margin = 2

        grafo.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        grafo.BackColor = Color.White
        grafo.ChartInterior = New Syncfusion.Drawing.BrushInfo(Color.Transparent)
        grafo.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
        grafo.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
        grafo.Font = New Font("Tahoma", 7.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        grafo.Cursor = Cursors.Cross
        grafo.ShowToolTips = True
    End Sub
    ''' <summary>
    ''' Maps a chart kind to a fixed colour; H and Sole share the same colour, and a value not
    ''' listed returns an empty Color.
    ''' </summary>
    Public Shared Function ColoreGrafico(quale As E_QUALE_GRAFICO) As Color
        Dim ret As Color

        Select Case quale
            Case E_QUALE_GRAFICO.TEst
                ret = Color.FromArgb(255, 102, 0)
            Case E_QUALE_GRAFICO.TInt
                ret = Color.FromArgb(165, 1, 1)
            Case E_QUALE_GRAFICO.H
                ret = Color.FromArgb(112, 187, 216)
            Case E_QUALE_GRAFICO.C
                ret = Color.FromArgb(190, 153, 193)
            Case E_QUALE_GRAFICO.Sole
                ret = Color.FromArgb(112, 187, 216)
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' Builds a line series whose symbol is white filled with a border of coloreSimbolo. The symbol
    ''' border is one less than spessoreSimbolo and its size two more: 4 gives border 3 and a 6 by 6
    ''' symbol, 1 gives border 0 and 3 by 3.
    ''' </summary>
    Public Shared Function CreaSerie(coloreLinea As Color, spessoreLinea As Integer, simbolo As Syncfusion.Windows.Forms.Chart.ChartSymbolShape, coloreSimbolo As Color, spessoreSimbolo As Integer) As Syncfusion.Windows.Forms.Chart.ChartSeries
        On Error Resume Next
        Dim ret As Syncfusion.Windows.Forms.Chart.ChartSeries
        ret = New Syncfusion.Windows.Forms.Chart.ChartSeries

        ret.Style.DisplayShadow = False
        ret.Style.Interior = New Syncfusion.Drawing.BrushInfo(coloreLinea)
        ret.Type = ChartSeriesType.Line
        ret.Style.Border.Width = spessoreLinea
        ret.Style.Border.Color = coloreLinea

        ret.Style.Symbol.Shape = simbolo
        ret.Style.Symbol.Color = Color.White
        ret.Style.Symbol.Border.Color = coloreSimbolo
        ret.Style.Symbol.Border.Width = spessoreSimbolo - 1
        ret.Style.Symbol.Size = New Size(spessoreSimbolo + 2, spessoreSimbolo + 2)
        Return ret
    End Function
    ''' <summary>
    ''' Widens the range by a tenth of its span on each side: 10 to 30 becomes 8 to 32. A flat range
    ''' (ymax = yMin) gets no padding.
    ''' </summary>
    Public Shared Sub Migliora(ByRef ymax As Double, ByRef yMin As Double)
        On Error Resume Next

        Dim diff As Double = ymax - yMin
        ymax += diff / 10
        yMin -= diff / 10
    End Sub
    ''' <summary>
    ''' Pads by a tenth on each side, then moves each end outward to a multiple of steppa. Example
    ''' with step 5: 30 and -5 give 33.5 and -8.5, then 35 and -10.
    ''' </summary>
    Public Shared Sub Migliora(ByRef ymax As Double, ByRef yMin As Double, steppa As Double)
        On Error Resume Next
        Dim diff As Double = ymax - yMin
        ymax += diff / 10
        yMin -= diff / 10
        ' CInt rounds to nearest, which can land below ymax; for ymax 32.2, 32.2/5 rounds to 6,
        ' giving 30, so one step is added to reach 35.
        Dim newMax As Double = steppa * CInt(ymax / steppa)
        If newMax < ymax Then
            newMax += steppa
        End If
        ' Likewise the lower end is moved down one step when rounding landed above yMin.
        Dim newMin As Double = steppa * CInt(yMin / steppa)
        If newMin > yMin Then
            newMin -= steppa
        End If
        ymax = newMax
        yMin = newMin
    End Sub

    ''' <summary>
    ''' With a file name the dialog is skipped and the image saved straight to it; without one the
    ''' user picks a path, defaulting to chart.jpg.
    ''' </summary>
    Public Shared Sub EsportaImmagine(dove As Syncfusion.Windows.Forms.Chart.ChartControl, Optional fileName As String = "")
        On Error Resume Next

        Dim formSav As New SaveFileDialog
        formSav.Title = My.Resources.Salva_diagramma
        formSav.InitialDirectory = Programma.Folder_Progetti
        formSav.Filter = "Image (*.bmp)|*.bmp|(*.jpg)|*.jpg|(*.gif)|*.gif|(*.tiff)|*.tiff|(*.wmf)|*.wmf|(*.emf)|*.emf|(*.svg)|*.svg|(*.eps)|*.eps"
        formSav.DefaultExt = ".jpg"
        formSav.CheckPathExists = True
        formSav.OverwritePrompt = True

        If fileName <> "" Then
            formSav.FileName = fileName
        Else
            formSav.FileName = "chart.jpg"
        End If

        If fileName <> "" OrElse formSav.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            dove.SaveImage(formSav.FileName)
            ' Only when the file exists after saving is the user asked to open it; Yes hands the
            ' path to Process.Start.
            If File.Exists(formSav.FileName) Then
                If MsgBox(My.Resources.Would_you_Like_To_open_the_fil, vbQuestion Or vbYesNo, "Attenzione") = MsgBoxResult.Yes Then
                    Process.Start(formSav.FileName)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Header texts are flattened for export: line breaks become " - " and two special characters
    ''' become placeholders. After Strumenti.Griglia.EsportaXLS they are turned back, so the grid on
    ''' screen keeps its two-line headers.
    ''' </summary>
    Public Shared Sub EsportaXLS(griglia As Syncfusion.Windows.Forms.Grid.GridControl, Optional fileName As String = "")
        On Error Resume Next

        Dim run As Integer
        For run = 1 To griglia.ColCount 'NO range xche' serve anche delle intestazioni di colonna
            griglia(0, run).Text = griglia(0, run).Text.Replace(vbCrLf, " - ")
            griglia(0, run).Text = griglia(0, run).Text.Replace(ChrW(&H3B8), "[teta]")
            griglia(0, run).Text = griglia(0, run).Text.Replace(ChrW(&H3A6), "[FI]")
        Next
        ' With no name given the export uses "table.xls".
        If String.IsNullOrEmpty(fileName) Then
            fileName = "table.xls"
        End If
        Strumenti.Griglia.EsportaXLS(griglia, fileName, String.Empty, False, True)
        For run = 1 To griglia.ColCount 'NO range xche' serve anche delle intestazioni di colonna
            griglia(0, run).Text = griglia(0, run).Text.Replace(" - ", vbCrLf)
            griglia(0, run).Text = griglia(0, run).Text.Replace("[teta]", ChrW(&H3B8))
            griglia(0, run).Text = griglia(0, run).Text.Replace("[FI]", ChrW(&H3A6))
        Next
    End Sub
#End Region

#End Region

End Class
End Namespace
