' Shows calculation results for one of several modes (envelope, winter design, summer loads,
' lighting, daylight factor) as a results grid with a chart docked above it, and exports or prints
' them. The constructor builds the chart, Init fixes the mode in Cosa and sets up the unit choice,
' and New_Load then computes or adopts the zone collection, fills the grid through MostraGrid and
' draws the chart. Init must run before New_Load, because the mode drives chart size, hidden
' columns and the calculation chosen. Export and print read the grid and chart as New_Load left
' them.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Chart
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses
Imports System.Drawing.Printing

Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl

    Private rigaGrigia As Boolean
    ''' <summary>
    ''' Set only by Init; read by InitGrid for hidden columns, by New_Load for the calculation to
    ''' run, and by Esporta_Completa to decide whether a chart is exported.
    ''' </summary>
    Private Cosa As E_COSA
    Private graficoEsportato As Boolean = False
    ''' <summary>
    ''' Zone collection behind the grid and the zone combo; either handed in through New_Load(ZR) or
    ''' produced by the calculation in New_Load(Boolean).
    ''' </summary>
    Private ZoneRiscaldate As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' True only while New_Load(Boolean) runs; both of its exit paths set it back to False.
    ''' </summary>
    Private StoCaricando As Boolean = False


    ''' <summary>
    ''' Sets nColonneTotali and nRiga before InitializeComponent, then builds the chart at a
    ''' provisional height of 100 that Init later replaces for each mode.
    ''' </summary>
    Public Sub New(Optional _stepProgress As Strumenti.ctrStepProgress = Nothing)

        nColonneTotali = 16
        nRiga = 1

        InitializeComponent()

        Me.stepProgress = _stepProgress

        ' Errors before this point, including in InitializeComponent, reach the caller; from here
        ' a failing statement is skipped, so the chart may end up only partly configured.
        On Error Resume Next


        ChartJS = New Strumenti.Chart.ctrChartJS
        ChartJS.BackColor = Color.White
        ChartJS.Bordo = False
        ChartJS.Dock = DockStyle.Top
        ChartJS.Padding = New Padding(3)
        ChartJS.Height = 100
        ChartJS.Name = "ChartJS"

        PanelTabelle.Controls.Add(ChartJS)

    End Sub
    ''' <summary>
    ''' Each mode writes its chart page to its own HTML file under folderTemp, with height 300 for
    ''' winter and 600 for the rest; a Cosa value not listed keeps height 100 and no file name. No
    ''' On Error handler here, so failures reach the caller.
    ''' </summary>
    Public Sub Init(_Cosa As E_COSA, Optional forzaNascondiUI As Boolean = False)

        Cosa = _Cosa

        Select Case Cosa
            Case E_COSA.Involucro
                ChartJS.Height = 600
                ChartJS.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_FABBISOGNO_INVOLUCRO.html")
            Case E_COSA.Progetto_INVERNALE
                ChartJS.Height = 300
                ChartJS.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_FABBISOGNO_INVERNALE.html")
            Case E_COSA.Progetto_ESTIVO
                ChartJS.Height = 600
                ChartJS.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_FABBISOGNO_ESTIVO.html")
            Case E_COSA.Illuminazione
                ChartJS.Height = 600
                ChartJS.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_FABBISOGNO_ILLUMINAZIONE.html")
            Case E_COSA.FattoreLuceDiurna
                ChartJS.Height = 600
                ChartJS.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_FLDM.html")
                ChartJS.Visible = False
                PanelSelezione.Visible = False
        End Select

        ' Kept hidden until New_Load has filled it and sets Visible back to True.
        GridRisultati.Visible = False
        Grid_ResizeColonne(GridRisultati)

        If forzaNascondiUI Then
            NascondiSceltaUI()
            ' With GUID_EI equal to the building GUID, New_Load picks E_QUANTO_CALCOLO.Tutto
            ' instead of a single unit.
            GUID_EI = ClGlobal.edificio.GUID
        Else
            ClGlobal.edificio.CaricaInCombo_Certificazione_Riscaldamento_2013(ClGlobal.prog, cmbUI, True)
            ' If the fill leaves the combo empty, this assignment raises and the exception reaches
            ' the caller.
            cmbUI.SelectedIndex = 0
            If ClGlobal.edificio.Nascondo_Scelta_UI_Certificazione_Riscaldamento(cmbUI) Then NascondiSceltaUI()
            If Cosa = E_COSA.Progetto_ESTIVO Then NascondiSceltaUI()
        End If

    End Sub
    ''' <summary>
    ''' Removes the unit choice and the save button and shrinks the selection panel to 65 to close
    ''' the gap.
    ''' </summary>
    Private Sub NascondiSceltaUI()

        On Error Resume Next

        lblUI.Visible = False
        cmbUI.Visible = False
        Me.btnSalvaPerImpianti.Visible = False
        PanelSelezione.Height = 65

    End Sub

    ''' <summary>
    ''' Compared with the building GUID in New_Load to pick whole-building or single-unit
    ''' calculation, and passed to every calculator and to the zone database query.
    ''' </summary>
    Private GUID_EI As String = ""

    ''' <summary>
    ''' With a collection, adopts it and reloads without recalculating; passing the instance already
    ''' held returns at once, so a repeated call does not redraw. With Nothing, reloads with full
    ''' recalculation.
    ''' </summary>
    Public Sub New_Load(Optional ZR As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate = Nothing)

        On Error Resume Next

        If Not ZR Is Nothing Then
            If ZR Is ZoneRiscaldate Then Exit Sub
            ZoneRiscaldate = ZR
        End If

        New_Load(ZR Is Nothing)

    End Sub

    ''' <summary>
    ''' Calculator instances stay alive after a load and are replaced on each recalculation.
    ''' </summary>
    Private istanzaProgetto_H As clCalcoloProgetto = Nothing
    Private istanzaProgetto_C As clCalcolo_CarichiEstivi = Nothing
    Private istanzaILL As clIlluminazione = Nothing

    Private Sub New_Load(ricalcolaZone As Boolean)

        On Error Resume Next

        StoCaricando = True

        graficoEsportato = False

        If Not stepProgress Is Nothing Then
            stepProgress.Visible = True
            stepProgress.CurrentStep = 1
        End If

        Nome = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(ClGlobal.edificio, GUID_EI)

        ' Lets the progress control shown above repaint before the grid is rebuilt and the long
        ' calculation starts.
        Application.DoEvents()

        ' InitGrid clears the rows and resets nRiga to 0, so MostraGrid starts from the first row.
        InitGrid(GridRisultati)

        GridRisultati.BeginUpdate()

        cmbGRAFICO_Cosa.Items.Clear()
        ' Every mode starts with these two chart choices; only summer adds a third after its grid
        ' is filled.
        cmbGRAFICO_Cosa.Items.Add(CosaGrafico_Totale)
        cmbGRAFICO_Cosa.Items.Add(CosaGrafico_Zona)

        cmbGRAFICO_Cosa.SelectedIndex = 0

        Cursor = Cursors.WaitCursor

        ' Example: after Init with forzaNascondiUI True, GUID_EI holds the building GUID and this
        ' yields Tutto; any other value yields Una_Unita_Immobiliare.
        Dim QUANTO_Calcolo As ClGlobal.E_QUANTO_CALCOLO = IIf(GUID_EI = ClGlobal.edificio.GUID, ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare)

        Select Case Cosa

            Case E_COSA.Involucro

                ' When false, the zones set by the caller are shown unchanged.
                If ricalcolaZone Then
                    Dim collegamenti As clInvolucro
                    If stepProgress Is Nothing Then
                        collegamenti = mdRisultati11300.CalcolaInvolucro(GUID_EI, QUANTO_Calcolo, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
                    Else
                        collegamenti = mdRisultati11300.CalcolaInvolucro(GUID_EI, QUANTO_Calcolo, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, stepProgress.Progress, stepProgress.LabelStato)
                    End If
                    ' Only the envelope zone collection is kept; the rest of the envelope result
                    ' is released.
                    ZoneRiscaldate = collegamenti.ZoneRiscaldate_INV
                    collegamenti = Nothing
                End If

                MostraGrid()

            Case E_COSA.Progetto_INVERNALE

                If ricalcolaZone Then
                    If stepProgress Is Nothing Then
                        istanzaProgetto_H = New clCalcoloProgetto(GUID_EI, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, QUANTO_Calcolo)
                    Else
                        istanzaProgetto_H = New clCalcoloProgetto(GUID_EI, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, QUANTO_Calcolo, stepProgress.Progress, stepProgress.LabelStato)
                    End If

                    istanzaProgetto_H.mostraStato = True
                    istanzaProgetto_H.Calcola()

                    ZoneRiscaldate = istanzaProgetto_H.ZoneRiscaldate
                End If

                MostraGrid()

            Case E_COSA.Progetto_ESTIVO

                If ricalcolaZone Then
                    ' Without cooled zones no calculator is created and this branch repeats the
                    ' final cleanup and leaves, skipping MostraGrid, the chart and the extra chart
                    ' choice, so the grid stays empty.
                    If clCalcolo_CarichiEstivi.Controllo_EsistonoZoneRaffrescate(ClGlobal.prog) Then
                        If stepProgress Is Nothing Then
                            istanzaProgetto_C = New clCalcolo_CarichiEstivi(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
                        Else
                            istanzaProgetto_C = New clCalcolo_CarichiEstivi(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, stepProgress.Progress, stepProgress.LabelStato)
                        End If

                        istanzaProgetto_C.mostraStato = True
                        istanzaProgetto_C.CaricaDati_e_Calcola()
                    Else
                        Cursor = Cursors.Default
                        GridRisultati.EndUpdate()
                        GridRisultati.Refresh()
                        GridRisultati.Visible = True
                        If Not stepProgress Is Nothing Then stepProgress.Visible = False
                        StoCaricando = False
                        Exit Sub
                    End If

                    ZoneRiscaldate = istanzaProgetto_C.ZoneRiscaldate_conRAFF
                End If

                MostraGrid()

                cmbGRAFICO_Cosa.Items.Add(CosaGrafico_UI)

            Case E_COSA.Illuminazione

                If ricalcolaZone Then
                    ' Chooses between the two lighting calculators; both are stored as
                    ' clIlluminazione and both run on Legge90_STATO_DI_FATTO.
                    If ClGlobal.prog.AmbientiIlluminazioneCoincidonoH_2013 Then
                        If stepProgress Is Nothing Then istanzaILL = New clIlluminazione_Locali(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, GUID_EI, QUANTO_Calcolo, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO) Else istanzaILL = New clIlluminazione_Locali(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, GUID_EI, QUANTO_Calcolo, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, stepProgress.Progress, stepProgress.LabelStato)
                    Else
                        If stepProgress Is Nothing Then istanzaILL = New clIlluminazione_AmbientiDiIlluminazione(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, GUID_EI, QUANTO_Calcolo, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO) Else istanzaILL = New clIlluminazione_AmbientiDiIlluminazione(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, GUID_EI, QUANTO_Calcolo, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, stepProgress.Progress, stepProgress.LabelStato)
                    End If

                    istanzaILL.mostraStato = True
                    istanzaILL.CaricaDati_e_Calcola()


                    ZoneRiscaldate = istanzaILL.ZoneRiscaldate
                End If

                MostraGrid()


            Case E_COSA.FattoreLuceDiurna

                If ricalcolaZone Then
                    ' No calculation for the daylight factor: the zones are read straight from the
                    ' database, filtered by building and GUID_EI.
                    ZoneRiscaldate = New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp)
                    ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, ClGlobal.edificio, GUID_EI, True, True)
                End If

                MostraGrid()

        End Select

        ' Closes the BeginUpdate opened above and shows the grid hidden in Init.
        Cursor = Cursors.Default
        GridRisultati.EndUpdate()
        GridRisultati.Refresh()
        GridRisultati.Visible = True

        If Not stepProgress Is Nothing Then stepProgress.Visible = False


        ' The chart is drawn only after the grid is visible and the progress control is hidden.
        VisualizzaGrafico()

        StoCaricando = False

    End Sub

    ''' <summary>
    ''' Tag is "A" while the combo is rebuilt and cleared afterwards. Each item shows the
    ''' upper-cased zone description and carries the zone GUID in Name. With no zones, setting
    ''' SelectedIndex to 0 raises, is skipped by On Error Resume Next, and Tag is still cleared.
    ''' </summary>
    Private Sub RiempiComboGrafici_ZR()

        On Error Resume Next

        cmbGRAFICO_Zona.Tag = "A"
        cmbGRAFICO_Zona.BeginUpdate()

        cmbGRAFICO_Zona.Items.Clear()

        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            Dim voce As New System.Windows.Forms.ListViewItem(ZR.Descrizione.ToUpper)
            voce.Name = ZR.GUID
            cmbGRAFICO_Zona.Items.Add(voce)
        Next

        cmbGRAFICO_Zona.DisplayMember = "Text"
        cmbGRAFICO_Zona.EndUpdate()
        cmbGRAFICO_Zona.SelectedIndex = 0

        cmbGRAFICO_Zona.Tag = ""

    End Sub
    ''' <summary>
    ''' Same fill as RiempiComboGrafici_ZR, but with the building's units, their names and GUIDs.
    ''' </summary>
    Private Sub RiempiComboGrafici_UI()

        On Error Resume Next

        cmbGRAFICO_Zona.Tag = "A"
        cmbGRAFICO_Zona.BeginUpdate()

        cmbGRAFICO_Zona.Items.Clear()

        For Each UI As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            Dim voce As New System.Windows.Forms.ListViewItem(UI.Nome.ToUpper)
            voce.Name = UI.GUID
            cmbGRAFICO_Zona.Items.Add(voce)
        Next

        cmbGRAFICO_Zona.DisplayMember = "Text"
        cmbGRAFICO_Zona.EndUpdate()
        cmbGRAFICO_Zona.SelectedIndex = 0

        cmbGRAFICO_Zona.Tag = ""

    End Sub
    ''' <summary>
    ''' Writes to a fixed file in Folder_Progetti. The daylight factor exports the grid alone; other
    ''' modes export the chart image first and place it at row nRiga + 5, so with nRiga at 20 the
    ''' chart starts at row 25.
    ''' </summary>
    Public Sub Esporta_Completa()

        On Error Resume Next

        Cursor = Cursors.WaitCursor

        Dim nomefile As String = Path.Combine(Programma.Folder_Progetti, "Esportazione_Completa.xls")

        If Cosa = E_COSA.FattoreLuceDiurna Then
            Griglia.EsportaXLS(GridRisultati, nomefile, Programma.Folder_Progetti, False, True)
        Else
            EsportaImmagineGrafico()
            Griglia.EsportaXLS_conGrafico(GridRisultati, nomefile, ChartJS, nRiga + 5)
        End If

        Cursor = Cursors.Arrow


    End Sub
    ''' <summary>
    ''' The compact grid is shown only while it is filled and written, with row and column headers,
    ''' then hidden again; the main grid is refreshed afterwards.
    ''' </summary>
    Public Sub Esporta_Compatta_Involucro_Progetto_H()

        On Error Resume Next

        Cursor = Cursors.WaitCursor

        GridControlCompatta.Visible = True

        Dim nomefile As String = Path.Combine(Programma.Folder_Progetti, "Esportazione_Compatta.xls")

        MostraGridCompatta_Involucro_Progetto_H()

        Griglia.EsportaXLS(GridControlCompatta, nomefile, False, True, Syncfusion.GridExcelConverter.ConverterOptions.RowHeaders Or Syncfusion.GridExcelConverter.ConverterOptions.ColumnHeaders)

        GridControlCompatta.Visible = False

        GridRisultati.Refresh()

        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' PrintFrame stays False on the grid after printing. Columns are scaled to the page, in
    ''' landscape with narrow margins, and the preview dialog is disposed by Using.
    ''' </summary>
    Public Sub Stampa()

        On Error Resume Next

        GridRisultati.Model.Properties.PrintFrame = False

        Dim Print As GridPrintDocumentAdv = New Syncfusion.GridHelperClasses.GridPrintDocumentAdv(GridRisultati)
        Print.ScaleColumnsToFitPage = True

        Using dlgStampa As New PrintPreviewDialogSelectPrinter

            dlgStampa.Document = Print
            dlgStampa.OrientamentoDocumento = PrintPreviewDialogSelectPrinter.Orientamento.Orizzontale
            dlgStampa.MarginiDocumento = PrintPreviewDialogSelectPrinter.Margini.Stretto

            dlgStampa.ShowDialog()

        End Using


    End Sub

    ''' <summary>
    ''' The parameter hides the field of the same name, so every line here acts on the grid passed
    ''' in. Column 0 and row 0 are hidden, columns 2, 3, 5 and 6 are left-aligned, 7 centered and
    ''' the others right-aligned.
    ''' </summary>
    Private Sub InitGrid(GridRisultati As GridControl)

        On Error Resume Next

        GridRisultati.BeginUpdate()

        Strumenti.Griglia.initGriglia(GridRisultati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridRisultati)

        GridRisultati.Properties.DisplayHorzLines = False
        GridRisultati.Properties.DisplayVertLines = False

        Strumenti.Griglia.GrigliaDefaultAlignRight(GridRisultati)

        GridRisultati.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridRisultati.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridRisultati.ColStyles(5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridRisultati.ColStyles(6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridRisultati.ColStyles(7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center


        GridRisultati.ColStyles(3).Trimming = StringTrimming.EllipsisCharacter


        GridRisultati.HideCols(0) = True
        GridRisultati.HideRows(0) = True

        GridRisultati.ColCount = nColonneTotali

        ' Hidden columns per mode: envelope 8, 15 and 16; winter 15; summer 8 and 12; daylight
        ' factor 14, 15 and 16; lighting shows all.
        Select Case Cosa
            Case E_COSA.Involucro
                GridRisultati.HideCols(8) = True
                GridRisultati.HideCols(15) = True
                GridRisultati.HideCols(16) = True
            Case E_COSA.Progetto_INVERNALE
                GridRisultati.HideCols(15) = True
            Case E_COSA.Progetto_ESTIVO
                GridRisultati.HideCols(8) = True
                GridRisultati.HideCols(12) = True
            Case E_COSA.Illuminazione
            Case E_COSA.FattoreLuceDiurna
                GridRisultati.HideCols(14) = True
                GridRisultati.HideCols(15) = True
                GridRisultati.HideCols(16) = True
        End Select

        ' Drops any rows from an earlier load and restarts the shared row counter.
        nRiga = 0
        GridRisultati.RowCount = nRiga
        For x As Integer = 1 To nColonneTotali
            ' Every data column is Static, so cells display values and cannot be edited.
            GridRisultati.Model.ColStyles(x).CellType = "Static"
        Next

        Grid_ResizeColonne(GridRisultati)

        GridRisultati.EndUpdate()

    End Sub
    ''' <summary>
    ''' Passes the nRiga counter that Griglia.AggiungiRiga works on.
    ''' </summary>
    Private Sub Grid_AggiungiRiga()

        TERMOLOG.Strumenti.Griglia.AggiungiRiga(GridRisultati, nRiga)

    End Sub
    ''' <summary>
    ''' Passes the same nRiga counter as Grid_AggiungiRiga, so rows in both grids are counted by one
    ''' field.
    ''' </summary>
    Private Sub Grid_AggiungiRiga_Compatta()

        TERMOLOG.Strumenti.Griglia.AggiungiRiga(GridControlCompatta, nRiga)

    End Sub


End Class
