' Edits a list of fuel bills in a grid and keeps a clBollette collection, two charts and a row of
' per-year consumption buttons in step with it. Bills come in from the collection through New_Load
' and Mostra, or from a plain list through Importa, and go back out through Registra2, which
' rebuilds the collection from the grid rows in start-date order. Most edits then call
' CalcolaCostoMedioAnnuo and Grafico, and both of these read that rebuilt collection. The host
' must assign Bollette before New_Load, because loading, chart file names and unit-of-measure
' headers all read it. Cell handlers clean up typed numbers, derive the unit cost and flag rows
' whose service percentages do not add up to 100.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Archivi
Imports TXTextControl
Imports System.IO
Imports System.Linq
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Strumenti

''' <summary>
''' Each grid data row 1..RowCount holds one bill, row 0 holds the headers and column 0 is the row
''' header. Right after Mostra or Importa, grid row i therefore matches collection item i-1.
''' </summary>
Public Class ctrBollette
    ''' <summary>
    ''' Raised by both btnNuoveBollette and btnAggiungi. The control adds no row for these buttons
    ''' itself, so adding a bill from the toolbar is left to whoever handles this event.
    ''' </summary>
    Public Event NuoveBollette(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised only by btnImportaExcel. The control does no import work when that button is clicked.
    ''' </summary>
    Public Event ImportaExcel(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Both charts are created in initForm rather than by the designer. Grafico exits early while
    ''' ChartBollette is still Nothing.
    ''' </summary>
    Private WithEvents ChartBollette As Strumenti.Chart.ctrChartJS
    Private WithEvents ChartBolletteAnnuali As Strumenti.Chart.ctrChartJS

    ''' <summary>
    ''' True from construction until the last step of New_Load. While it is True,
    ''' btnBioraria_CheckedChanged ignores check changes, so loading the button state does not
    ''' rewrite the bills' time-band flag.
    ''' </summary>
    Private Property pEsci As Boolean = True
    Private Property RegistraCella As Boolean
    ''' <summary>
    ''' Raised at the end of every CalcolaCostoMedioAnnuo and again by the cell-edit handlers, so a
    ''' single edit can raise it more than once.
    ''' </summary>
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Holds one quoted hex colour per service key. The keys must match the ones Grafico uses in
    ''' pDizioConsumi so the chart can pair each series with its colour.
    ''' </summary>
    Private Property pDizioColori As New Dictionary(Of String, String)
    ''' <summary>
    ''' Recomputed on every SistemaHTabella call from the header height, the row height and the
    ''' splitter height.
    ''' </summary>
    Private Property MIN_HEIGHT_TABELLA As Integer
    Private Property MAX_HEIGHT_TABELLA As Integer
    Public Property guidUI As String = ""
    ''' <summary>
    ''' Written only by CalcolaCostoMedioAnnuo from the rebuilt collection, so it lags the grid
    ''' until that method runs again.
    ''' </summary>
    Public Property numeroBollette As Integer
    ''' <summary>
    ''' Set by CalcolaCostoMedioAnnuo from Bollette.Costo(0, True) after each sync.
    ''' </summary>
    Public Property Costo As Double
    ''' <summary>
    ''' Mostra leaves this at the last bill's flag, or False when there are no bills, and the
    ''' bi-hourly button sets it directly. Registra2 stamps it on every rebuilt bill, and
    ''' SistemaLColonne uses it to choose the f1/f2 consumption headers.
    ''' </summary>
    Public Property FasciaBiOraria As Boolean
    ''' <summary>
    ''' Registra2 clears this collection and refills it from the grid. Anything added to it directly
    ''' is lost on the next sync unless a grid row also holds it.
    ''' </summary>
    Public Property Bollette As clBollette
    Private Property pModificato As Boolean
    ''' <summary>
    ''' Toolbar visibility has two effects elsewhere. SistemaHTabella adds the toolbar height only
    ''' while it is shown, and the bi-hourly button handler does nothing while it is hidden.
    ''' </summary>
    Public Property ShowToolbar As Boolean
        Get
            Return Me.ToolStripBolletta.Visible
        End Get
        Set(value As Boolean)
            Me.ToolStripBolletta.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Read only by SistemaLColonne, which hides cost, unit cost, Altro and every service
    ''' percentage column when this is True. Changing it has no visible effect until SistemaLColonne
    ''' runs.
    ''' </summary>
    Public Property Semplificato As Boolean
    ''' <summary>
    ''' Counts grid rows, not collection items, so rows with no usable consumption value also make
    ''' this True.
    ''' </summary>
    Public ReadOnly Property HoBollette As Boolean
        Get
            Return Me.gridBollette.RowCount > 0
        End Get
    End Property
    ''' <summary>
    ''' These are the grid column indexes. Some code uses bare numbers for the same columns: 1 and 2
    ''' for Includi and Dal in the checkbox and year-button handlers, 5, 7 and 8 for the headers in
    ''' SistemaLColonne, and 8 and 16 in SelectionChanging. ColCount in initForm must also equal
    ''' Note, so renumbering means updating all of these.
    ''' </summary>
    Private Enum E_COLONNE
        Includi = 1
        Dal = 2
        Al = 3
        Costo = 4
        Consumo = 5
        Costo2 = 6
        Consumo2 = 7
        Unitario = 8
        H = 9
        W = 10
        C = 11
        V = 12
        L = 13
        T = 14
        Altro = 15
        Note = 16
    End Enum
    ''' <summary>
    ''' Marks a change of year: Mostra and MettiRighe put this border under the last row of each
    ''' year.
    ''' </summary>
    Private rigaAnno As New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(128, 128, 128), GridBorderWeight.Medium)
    ''' <summary>
    ''' Called once from New, after InitializeComponent and before any Bollette is assigned. The
    ''' consumption headers guarded below are therefore skipped here and filled later by
    ''' SistemaLColonne.
    ''' </summary>
    Public Sub initForm()
        ' Any failing statement is skipped and the rest of the setup still runs.
        On Error Resume Next

        ChartBollette = New Strumenti.Chart.ctrChartJS
        ChartBolletteAnnuali = New Strumenti.Chart.ctrChartJS

        Me.SplitterGrafico.Panel1.Controls.Add(Me.ChartBollette)
        Me.SplitterGrafico.Panel2.Controls.Add(Me.ChartBolletteAnnuali)

        Me.ChartBollette.BackColor = Color.White
        Me.ChartBollette.Name = "ChartBollette"

        Me.ChartBolletteAnnuali.BackColor = Color.White
        Me.ChartBolletteAnnuali.Name = "ChartBolletteAnnuali"

        Me.ChartBollette.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartBolletteAnnuali.Dock = System.Windows.Forms.DockStyle.Fill

        ' The cover panel sits over the grid until AggiornaWizard hides it once rows exist.
        Me.PanelCover.BringToFront()

        ' Each colour is wrapped in single quotes before it reaches the chart control. The keys H,
        ' C, W, V, L, T and A are the same ones Grafico fills with consumption series.
        pDizioColori.Add("H", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.H)))
        pDizioColori.Add("C", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.C)))
        pDizioColori.Add("W", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.W)))
        pDizioColori.Add("V", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.V)))
        pDizioColori.Add("L", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.L)))
        pDizioColori.Add("T", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.T)))
        pDizioColori.Add("A", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.ALTRO)))

        btnAggiungi.Image = Archivi.My.Resources.aggiungi_16
        btnNuovo.Image = Archivi.My.Resources.nuovo_
        btnElimina.Image = Archivi.My.Resources.elimina_16
        btnDuplica.Image = Archivi.My.Resources.duplica_16
        btnBioraria.Image = Archivi.My.Resources.giorno_notte_16
        btnStampa.Image = Archivi.My.Resources.PrintHS

        btnNuovo.ToolTipText = My.Resources.Elimina_tutte_le_registrazioni
        btnElimina.ToolTipText = My.Resources.Elimina_la_bolletta_selezionat
        btnDuplica.ToolTipText = My.Resources.Duplica_la_bolletta_selezionat
        btnAggiungi.ToolTipText = My.Resources.Aggiungi_una_bolletta
        btnStampa.ToolTipText = My.Resources.Stampa0

        ToolStripBolletta.Renderer = New MyRendererToolbarPiatta

        Me.lblMedia.ForeColor = Color.Gray

        ' The DateTimeEx cell model has to be registered before the Dal and Al column styles name
        ' it as their cell type below.
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(Me.gridBollette, CustomCellTypes.DateTimeEx)

        Me.gridBollette.BeginUpdate()

        ' Sixteen columns, matching E_COLONNE.Note as the last one. The single empty row stays
        ' until Mostra, Importa or Nuovo resets RowCount.
        Me.gridBollette.ColCount = 16
        Me.gridBollette.RowCount = 1
        Strumenti.Griglia.initGriglia(Me.gridBollette, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.GrigliaDefaultAlignRight(Me.gridBollette)
        Me.gridBollette.DefaultRowHeight = 26

        Me.gridBollette(0, E_COLONNE.Dal).Text = My.Resources.Dal.ToUpper
        Me.gridBollette(0, E_COLONNE.Al).Text = My.Resources.Al.ToUpper
        Me.gridBollette(0, E_COLONNE.Costo).Text = My.Resources.Costo.ToUpper
        Me.gridBollette(0, E_COLONNE.Costo2).Text = My.Resources.Costo.ToUpper

        ' When called from New, Bollette is still Nothing, so these unit-bearing headers are
        ' skipped.
        If Not Bollette Is Nothing Then
            Me.gridBollette(0, E_COLONNE.Consumo).Text = My.Resources.Consumo.ToUpper & Bollette.UMConsumo & "]"
            Me.gridBollette(0, E_COLONNE.Consumo2).Text = My.Resources.Consumo.ToUpper & Bollette.UMConsumo & "]"
            Me.gridBollette(0, E_COLONNE.Unitario).Text = "[€/" & Bollette.UMConsumo & "]"
        End If

        Me.gridBollette(0, E_COLONNE.Includi).Text = ""

        Me.gridBollette(0, E_COLONNE.H).Text = "% H"
        Me.gridBollette(0, E_COLONNE.W).Text = "% W"
        Me.gridBollette(0, E_COLONNE.C).Text = "% C"
        Me.gridBollette(0, E_COLONNE.V).Text = "% V"
        Me.gridBollette(0, E_COLONNE.L).Text = "% L"
        Me.gridBollette(0, E_COLONNE.T).Text = "% T"
        Me.gridBollette(0, E_COLONNE.Altro).Text = "% Altro"

        Me.gridBollette(0, E_COLONNE.Note).Text = My.Resources.Note
        Me.gridBollette.ColStyles(E_COLONNE.Includi).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridBollette.ColStyles(E_COLONNE.Dal).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.gridBollette.ColStyles(E_COLONNE.Al).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.gridBollette.ColStyles(E_COLONNE.Note).HorizontalAlignment = GridHorizontalAlignment.Left

        Me.gridBollette.ColStyles(E_COLONNE.Dal).CellTipText = My.Resources.Inizio_periodo_di_rilevazione
        Me.gridBollette.ColStyles(E_COLONNE.Al).CellTipText = My.Resources.Fine_periodo_di_rilevazione
        Me.gridBollette.ColStyles(E_COLONNE.Costo).CellTipText = My.Resources.Costo_in_euro_riportato_in_bol
        Me.gridBollette.ColStyles(E_COLONNE.Costo2).CellTipText = My.Resources.Costo_in_euro_riportato_in_bol
        Me.gridBollette.ColStyles(E_COLONNE.Consumo).CellTipText = My.Resources.Quantità_di_combustibile_utili
        Me.gridBollette.ColStyles(E_COLONNE.Consumo2).CellTipText = My.Resources.Quantità_di_combustibile_utili
        Me.gridBollette.ColStyles(E_COLONNE.Unitario).CellTipText = My.Resources.Costo_unitario_del_combustibil
        Me.gridBollette.ColStyles(E_COLONNE.H).CellTipText = My.Resources._consumo_per_riscaldamento
        Me.gridBollette.ColStyles(E_COLONNE.W).CellTipText = My.Resources._consumo_per_produzione_acqua_
        Me.gridBollette.ColStyles(E_COLONNE.C).CellTipText = "% consumo per raffrescamento"
        Me.gridBollette.ColStyles(E_COLONNE.V).CellTipText = "% consumo per ventilazione"
        Me.gridBollette.ColStyles(E_COLONNE.L).CellTipText = "% consumo per illuminazione"
        Me.gridBollette.ColStyles(E_COLONNE.T).CellTipText = "% consumo per trasporto"
        Me.gridBollette.ColStyles(E_COLONNE.Altro).CellTipText = "% consumo per altro servizio"
        Me.gridBollette.ColStyles(E_COLONNE.Note).CellTipText = My.Resources.Note_libere

        ' Dal and Al use the custom date cell. Unitario is static text because its value is always
        ' derived, in CurrentCellValidated, Mostra and Importa.
        Me.gridBollette.ColStyles(E_COLONNE.Dal).CellType = CustomCellTypes.DateTimeEx.ToString
        Me.gridBollette.ColStyles(E_COLONNE.Al).CellType = CustomCellTypes.DateTimeEx.ToString
        Me.gridBollette.ColStyles(E_COLONNE.Unitario).CellType = GridCellTypeName.Static

        Me.gridBollette.ColStyles(E_COLONNE.Consumo).BackColor = Color.WhiteSmoke
        Me.gridBollette.ColStyles(E_COLONNE.Consumo2).BackColor = Color.WhiteSmoke

        Me.gridBollette.ColStyles(E_COLONNE.Dal).CellValueType = GetType(Date)
        Me.gridBollette.ColStyles(E_COLONNE.Al).CellValueType = GetType(Date)
        Me.gridBollette.ColStyles(E_COLONNE.Costo).CellValueType = GetType(Double)
        Me.gridBollette.ColStyles(E_COLONNE.Consumo).CellValueType = GetType(Double)
        Me.gridBollette.ColStyles(E_COLONNE.Costo2).CellValueType = GetType(Double)
        Me.gridBollette.ColStyles(E_COLONNE.Consumo2).CellValueType = GetType(Double)

        Me.gridBollette.ColStyles(E_COLONNE.Unitario).CellValueType = GetType(Double)

        Me.gridBollette.ColStyles(E_COLONNE.H).CellValueType = GetType(Double)
        Me.gridBollette.ColStyles(E_COLONNE.W).CellValueType = GetType(Double)
        Me.gridBollette.ColStyles(E_COLONNE.C).CellValueType = GetType(Double)
        Me.gridBollette.ColStyles(E_COLONNE.V).CellValueType = GetType(Double)
        Me.gridBollette.ColStyles(E_COLONNE.L).CellValueType = GetType(Double)
        Me.gridBollette.ColStyles(E_COLONNE.T).CellValueType = GetType(Double)
        Me.gridBollette.ColStyles(E_COLONNE.Altro).CellValueType = GetType(Double)

        Me.gridBollette.ColStyles(E_COLONNE.Dal).Format = "dd/MM/yyyy"
        Me.gridBollette.ColStyles(E_COLONNE.Al).Format = "dd/MM/yyyy"
        Me.gridBollette.ColStyles(E_COLONNE.Costo).Format = "#,##0.00"
        Me.gridBollette.ColStyles(E_COLONNE.Consumo).Format = "#,##0.00"
        Me.gridBollette.ColStyles(E_COLONNE.Costo2).Format = "#,##0.00"
        Me.gridBollette.ColStyles(E_COLONNE.Consumo2).Format = "#,##0.00"

        Me.gridBollette.ColStyles(E_COLONNE.Unitario).Format = "#,##0.000"

        Me.gridBollette.ColStyles(E_COLONNE.H).Format = "#,##0.0"
        Me.gridBollette.ColStyles(E_COLONNE.W).Format = "#,##0.0"
        Me.gridBollette.ColStyles(E_COLONNE.C).Format = "#,##0.0"
        Me.gridBollette.ColStyles(E_COLONNE.V).Format = "#,##0.0"
        Me.gridBollette.ColStyles(E_COLONNE.L).Format = "#,##0.0"
        Me.gridBollette.ColStyles(E_COLONNE.T).Format = "#,##0.0"
        Me.gridBollette.ColStyles(E_COLONNE.Altro).Format = "#,##0.0"

        ' Column-style values act as defaults for any cell in that column without its own value. H
        ' defaults to 100 and the other services to 0, so a fresh row sums to 100 and Riga_Colora
        ' does not mark it. The dates default to January of the current year, which is what
        ' Riga_Aggiungi leaves when no earlier date exists.
        Me.gridBollette.ColStyles(E_COLONNE.Dal).CellValue = New Date(Now.Year, 1, 1)
        Me.gridBollette.ColStyles(E_COLONNE.Al).CellValue = New Date(Now.Year, 1, 31)
        Me.gridBollette.ColStyles(E_COLONNE.Costo).CellValue = 0
        Me.gridBollette.ColStyles(E_COLONNE.Consumo).CellValue = 0
        Me.gridBollette.ColStyles(E_COLONNE.Costo2).CellValue = 0
        Me.gridBollette.ColStyles(E_COLONNE.Consumo2).CellValue = 0

        Me.gridBollette.ColStyles(E_COLONNE.Unitario).CellValue = 0

        Me.gridBollette.ColStyles(E_COLONNE.H).CellValue = 100
        Me.gridBollette.ColStyles(E_COLONNE.W).CellValue = 0
        Me.gridBollette.ColStyles(E_COLONNE.C).CellValue = 0
        Me.gridBollette.ColStyles(E_COLONNE.V).CellValue = 0
        Me.gridBollette.ColStyles(E_COLONNE.L).CellValue = 0
        Me.gridBollette.ColStyles(E_COLONNE.T).CellValue = 0
        Me.gridBollette.ColStyles(E_COLONNE.Altro).CellValue = 0

        Me.gridBollette.ColStyles(E_COLONNE.Includi).CellType = GridCellTypeName.CheckBox
        Me.gridBollette.ColStyles(E_COLONNE.Includi).CellValueType = GetType(Boolean)

        ' The Includi checkbox stores true and false, and Registra2 turns False into an excluded
        ' bill.
        Me.gridBollette.ColStyles(E_COLONNE.Includi).CheckBoxOptions = New GridCheckBoxCellInfo("true", "false", "false", True)
        Me.gridBollette.ColStyles(E_COLONNE.Includi).CellValue = True
        Me.gridBollette.ColStyles(E_COLONNE.Includi).CellTipText = "Inlcude/esclude la bolletta dal calcolo di calibrazione"

        Me.gridBollette.ListBoxSelectionMode = SelectionMode.None
        ' Enter moves to the next column. CurrentCellChanged switches this to another direction
        ' while the cursor is on the last column.
        Me.gridBollette.EnterKeyBehavior = GridDirectionType.Right
        Me.gridBollette.HScrollBehavior = GridScrollbarMode.Disabled

        Me.gridBollette.EndUpdate()

        Me.gridBollette.CutPaste.ClipboardFlags = 1544

        ' The second tariff-band columns stay hidden until Mostra_Bioraria finds that the first
        ' bill uses the bi-hourly band.
        Me.gridBollette.HideCols(E_COLONNE.Costo2) = True
        Me.gridBollette.HideCols(E_COLONNE.Consumo2) = True

        Me.gridBollette.AutoScrolling = ScrollBars.Vertical
        Me.gridBollette.HScrollPixel = False

        ' Sizes the grid pane now that the row heights are known.
        Me.SistemaHTabella()

    End Sub
    ''' <summary>
    ''' Exports the grid model, not the collection, so grid edits not yet synced by Registra2 are
    ''' included.
    ''' </summary>
    Public Sub Esporta()
        On Error Resume Next

        ' The suggested file name points into the projects folder, which is also where the dialog
        ' opens.
        Dim filename As String = System.IO.Path.Combine(Programma.Folder_Progetti, "Bollette.xls")

        Dim fd As New SaveFileDialog
        fd.Filter = My.Resources.File_Excel_compatibile_xls_xls
        fd.FileName = filename
        fd.OverwritePrompt = True
        fd.Title = My.Resources.Esporta_in_formato_Excel_compa
        fd.InitialDirectory = Programma.Folder_Progetti
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The wait cursor covers the conversion. It is set back to the arrow only on the path
            ' where the dialog was accepted.
            Me.Cursor = Cursors.WaitCursor

            Dim p As New Syncfusion.GridExcelConverter.GridExcelConverterControl

            ' SaveFileDialog.FileName is a full path, and Path.Combine returns its second argument
            ' when that argument is rooted, so the file is written where the user chose.
            p.GridToExcel(Me.gridBollette.Model, IO.Path.Combine(Me.FolderTemp, fd.FileName), CType(6, Syncfusion.GridExcelConverter.ConverterOptions))

            ' The offer to open the file appears only if the exported file actually exists at the
            ' chosen path.
            If System.IO.File.Exists(fd.FileName) Then
                If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    Process.Start(fd.FileName)
                End If
            End If
            Me.Cursor = Cursors.Arrow
        End If
        fd = Nothing

    End Sub
    ''' <summary>
    ''' Replaces every grid row with the given bills and marks all of them included. Only the first
    ''' cost and consumption pair is written, so the second-band cells keep the column default of 0.
    ''' The unit cost is the bill's Costo divided by Consumo, and it is written only when Consumo is
    ''' positive.
    ''' </summary>
    Public Sub Importa(bollette As List(Of clBolletta))
        On Error Resume Next

        Me.gridBollette.BeginUpdate()

        ' Setting RowCount drops the existing rows. An empty list leaves the grid with no data
        ' rows.
        Me.gridBollette.RowCount = bollette.Count

        For i As Integer = 0 To bollette.Count - 1
            Me.gridBollette(i + 1, E_COLONNE.Includi).CellValue = True
            Me.gridBollette(i + 1, E_COLONNE.Dal).CellValue = bollette(i).Dal
            Me.gridBollette(i + 1, E_COLONNE.Al).CellValue = bollette(i).Al
            Me.gridBollette(i + 1, E_COLONNE.Costo).CellValue = bollette(i).Costo1
            Me.gridBollette(i + 1, E_COLONNE.Consumo).CellValue = bollette(i).Consumo1
            If bollette(i).Consumo > 0 Then
                ' Example: a bill with Costo 150 and Consumo 100 gets a unit cost of 1.5. A bill
                ' with zero consumption keeps the column default of 0.
                Me.gridBollette(i + 1, E_COLONNE.Unitario).CellValue = bollette(i).Costo / bollette(i).Consumo
            End If
            Me.gridBollette(i + 1, E_COLONNE.H).CellValue = bollette(i).PercRISC
            Me.gridBollette(i + 1, E_COLONNE.W).CellValue = bollette(i).PercACS
            Me.gridBollette(i + 1, E_COLONNE.C).CellValue = bollette(i).PercRAFF
            Me.gridBollette(i + 1, E_COLONNE.V).CellValue = bollette(i).PercVENT
            Me.gridBollette(i + 1, E_COLONNE.L).CellValue = bollette(i).PercILL
            Me.gridBollette(i + 1, E_COLONNE.T).CellValue = bollette(i).PercTRA
            Me.gridBollette(i + 1, E_COLONNE.Altro).CellValue = bollette(i).PercALTRO
            Me.gridBollette(i + 1, E_COLONNE.Note).CellValue = bollette(i).Note

            ' Passing 0.0 makes Riga_Colora add up the percentage cells just written in this row.
            Me.Riga_Colora(i + 1, 0.0)


            ' Cell-level value types are set after the values so that later edits in these cells
            ' are parsed as numbers.
            Me.gridBollette(i + 1, E_COLONNE.Costo).CellValueType = GetType(Double)
            Me.gridBollette(i + 1, E_COLONNE.Consumo).CellValueType = GetType(Double)
            Me.gridBollette(i + 1, E_COLONNE.Unitario).CellValueType = GetType(Double)

            Me.gridBollette(i + 1, E_COLONNE.H).CellValueType = GetType(Double)
            Me.gridBollette(i + 1, E_COLONNE.C).CellValueType = GetType(Double)
            Me.gridBollette(i + 1, E_COLONNE.W).CellValueType = GetType(Double)
            Me.gridBollette(i + 1, E_COLONNE.V).CellValueType = GetType(Double)
            Me.gridBollette(i + 1, E_COLONNE.L).CellValueType = GetType(Double)
            Me.gridBollette(i + 1, E_COLONNE.T).CellValueType = GetType(Double)
            Me.gridBollette(i + 1, E_COLONNE.Altro).CellValueType = GetType(Double)

        Next

        ' Recomputes the column widths and the unit headers, and shows or hides the second-band
        ' columns.
        Me.SistemaLColonne()

        Me.gridBollette.EndUpdate()
        Me.gridBollette.Refresh()

        ' CalcolaCostoMedioAnnuo runs Registra2(False) first, so the year buttons and totals come
        ' from the freshly imported rows. Rows that share a start date stay in the grid but reach
        ' the collection only once, and no warning is shown.
        Me.CalcolaCostoMedioAnnuo()
        Me.gridBollette.Refresh()

        ' Hides the cover panel when the import produced at least one row.
        Me.AggiornaWizard()

        ' A last sync without the duplicate-date warning.
        Me.Registra2(False)

    End Sub
    ''' <summary>
    ''' Opens the editor on whatever cell is current. The row number computed below does not affect
    ''' which cell is edited.
    ''' </summary>
    Public Sub Riga_Modifica()

        On Error Resume Next


        Dim riga As Integer = Me.gridBollette.CurrentCell.RowIndex
        If riga <= 0 Then riga = 1
        Me.gridBollette.CurrentCell.BeginEdit(True)
    End Sub
    ''' <summary>
    ''' Inserts one bill row after the current row. Its period starts the day after the latest end
    ''' date in the grid, its values are copied from the row above, and then layout, chart,
    ''' collection and totals are refreshed.
    ''' </summary>
    Public Sub Riga_Aggiungi()
        On Error Resume Next

        Me.gridBollette.BeginUpdate()

        Dim dataDa As Date = Date.MinValue
        ' Scans every row for the latest Al date, not just the current row, and ignores cells that
        ' do not hold a date.
        For i = 1 To Me.gridBollette.RowCount
            If IsDate(Me.gridBollette(i, E_COLONNE.Al).CellValue) AndAlso dataDa < Me.gridBollette(i, E_COLONNE.Al).CellValue Then dataDa = Me.gridBollette(i, E_COLONNE.Al).CellValue
        Next

        ' With no data row selected, RowIndex is 0 or less and the row goes after the last row.
        ' Example: with 5 rows and the header current, riga becomes 6.
        Dim riga As Integer = Me.gridBollette.CurrentCell.RowIndex
        If riga <= 0 Then riga = Me.gridBollette.RowCount
        riga = riga + 1
        If riga <= 0 Then riga = 1

        Me.gridBollette.Rows.InsertRange(riga, 1)
        Me.gridBollette(riga, E_COLONNE.Includi).CellValue = True


        ' Example: a latest end date of 31/01/2024 gives Dal 01/02/2024, and then Al is 01/03/2024
        ' minus one day, which is 29/02/2024. When no date exists the cells keep the January
        ' defaults from initForm.
        If dataDa <> Date.MinValue Then
            dataDa = DateAdd(DateInterval.Day, 1, dataDa)
            Me.gridBollette(riga, E_COLONNE.Dal).CellValue = dataDa

            dataDa = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, dataDa))
            Me.gridBollette(riga, E_COLONNE.Al).CellValue = dataDa
        End If

        ' Copies Includi and the columns from Costo to Note from the row above, which is the row
        ' that was current. The computed dates are left alone. Riga_Colora then colours the new
        ' row by its copied percentages.
        If riga > 1 Then
            Me.gridBollette(riga, E_COLONNE.Includi).CellValue = Me.gridBollette(riga - 1, E_COLONNE.Includi).CellValue
            For i As Integer = E_COLONNE.Costo To Me.gridBollette.ColCount
                Me.gridBollette(riga, i).CellValue = Me.gridBollette(riga - 1, i).CellValue
                Me.Riga_Colora(riga, 0.0)
            Next
        End If


        ' Moving the cursor onto the new row lets Riga_Duplica and the next key press work on it.
        Me.gridBollette.CurrentCell.MoveTo(riga, E_COLONNE.Includi)

        Me.SistemaLColonne()
        Me.SistemaHTabella()

        Me.gridBollette.EndUpdate()
        Me.gridBollette.Refresh()

        Me.Grafico()
        ' Syncs without the duplicate-date warning.
        Me.Registra2(False)

        Me.CalcolaCostoMedioAnnuo()


        Me.AggiornaWizard()

    End Sub
    ''' <summary>
    ''' Puts the cursor on the Includi cell of the last row. With no rows the target is row 0.
    ''' </summary>
    Public Sub VaiAUltimaRiga()
        On Error Resume Next
        Me.gridBollette.CurrentCell.MoveTo(Me.gridBollette.RowCount, E_COLONNE.Includi)
    End Sub
    ''' <summary>
    ''' Inserts a row with the given period after the current row and moves the cursor onto it, so
    ''' repeated calls append rows in call order. All other cells keep the column defaults. Nothing
    ''' is resized, charted or synced here; call Riga_Aggiungi_Bulk_Concludi once after the batch.
    ''' </summary>
    Public Sub Riga_Aggiungi_Bulk(dataDa As Date, dataAl As Date)
        On Error Resume Next

        Me.gridBollette.BeginUpdate()

        Dim riga As Integer = Me.gridBollette.CurrentCell.RowIndex
        If riga <= 0 Then riga = Me.gridBollette.RowCount
        riga = riga + 1
        If riga <= 0 Then riga = 1

        Me.gridBollette.Rows.InsertRange(riga, 1)
        Me.gridBollette(riga, E_COLONNE.Includi).CellValue = True

        Me.gridBollette(riga, E_COLONNE.Dal).CellValue = dataDa
        Me.gridBollette(riga, E_COLONNE.Al).CellValue = dataAl

        Me.gridBollette.CurrentCell.MoveTo(riga, E_COLONNE.Includi)

        Me.gridBollette.EndUpdate()

    End Sub
    ''' <summary>
    ''' Returns the day after the last grid row's Al date, or the first day of the current month
    ''' when the grid is empty. Example: a last Al of 31/03/2024 gives 01/04/2024. It reads the last
    ''' row, not the latest date.
    ''' </summary>
    Public Function dammiUltimaData() As Date
        If Me.gridBollette.RowCount > 0 Then
            dammiUltimaData = DateAdd(DateInterval.Day, 1, Me.gridBollette(Me.gridBollette.RowCount, E_COLONNE.Al).CellValue)
        Else
            dammiUltimaData = New Date(Now.Year, Now.Month, 1)
        End If
    End Function
    ''' <summary>
    ''' Finishes a batch of Riga_Aggiungi_Bulk calls. Registra2(True) warns once for each repeated
    ''' start date across all rows, then totals are recomputed and the cursor is scrolled to the
    ''' last row.
    ''' </summary>
    Public Sub Riga_Aggiungi_Bulk_Concludi()
        On Error Resume Next

        Me.SistemaLColonne()
        Me.SistemaHTabella()

        Me.gridBollette.Refresh()

        Me.Grafico()
        Me.Registra2(True)

        Me.CalcolaCostoMedioAnnuo()

        Me.VaiAUltimaRiga()

        Me.gridBollette.CurrentCell.ScrollInView()

    End Sub
    Public Sub Riga_Elimina()
        On Error Resume Next

        ' Exits before asking for confirmation when there is nothing to remove.
        If Me.gridBollette.RowCount = 0 Then Exit Sub

        Dim riga As Integer = Me.gridBollette.CurrentCell.RowIndex
        If riga <= 0 Then riga = 1

        If MsgBox("Rimuovo le bollette selezionate?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Eliminazione) = MsgBoxResult.No Then Exit Sub

        Dim SelectedGridRangeInfoList As New GridRangeInfoList

        Me.gridBollette.Selections.GetSelectedRanges(SelectedGridRangeInfoList, True)

        Me.gridBollette.BeginUpdate()

        Dim gridrange As GridRangeInfo
        ' Ranges are removed from the lowest block upward, so removing one block never shifts the
        ' row numbers of blocks still waiting. Example: selections 2–3 and 7 remove row 7 first,
        ' then rows 2–3.
        For Each gridrange In SelectedGridRangeInfoList.Cast(Of GridRangeInfo)().OrderByDescending(Function(r) Math.Min(r.Top, r.Bottom)).ToList()
            Dim i As Integer
            Dim y As Integer

            i = Math.Min(gridrange.Top, gridrange.Bottom)
            y = Math.Max(gridrange.Top, gridrange.Bottom)

            ' A selection lying only on the header row shows a message and stops, and any later
            ' ranges in the list are not removed.
            If i = 0 AndAlso y = 0 Then
                MsgBox("Devi selezionare una o più righe", MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit For
            End If

            ' RemoveRange takes the first and last row of the block. Ranges with the header row at
            ' one end are skipped.
            If i <> 0 AndAlso y <> 0 Then gridBollette.Rows.RemoveRange(i, y)
        Next

        Me.gridBollette.EndUpdate()
        Me.gridBollette.Refresh()

        ' The collection, charts and totals are refreshed from the remaining rows. The column
        ' widths are not recomputed here.
        Me.SistemaHTabella()
        Me.Grafico()
        Me.Registra2(False)

        Me.CalcolaCostoMedioAnnuo()

    End Sub
    ''' <summary>
    ''' Needs a current data row. Riga_Aggiungi inserts the new row just below it, then every
    ''' column, dates included, is overwritten with the source row's values, and the copy's start
    ''' date is moved one day later. Example: a source of 01/02–29/02 gives a copy of 02/02–29/02.
    ''' </summary>
    Public Sub Riga_Duplica()

        Dim riga As Integer = Me.gridBollette.CurrentCell.RowIndex
        If riga <= 0 Then
            MsgBox(My.Resources.Seleziona_una_riga_da_duplicar, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Me.Riga_Aggiungi()

        For i As Integer = 1 To Me.gridBollette.ColCount
            ' After Riga_Aggiungi the new row sits at riga + 1, because that method inserts
            ' immediately after the current row.
            Me.gridBollette(riga + 1, i).CellValue = Me.gridBollette(riga, i).CellValue
        Next

        Me.gridBollette(riga + 1, E_COLONNE.Dal).CellValue = CDate(Me.gridBollette(riga + 1, E_COLONNE.Dal).CellValue).AddDays(1)


        Me.gridBollette.Refresh()


    End Sub
    ''' <summary>
    ''' Colours the seven service percentage cells of one row: white when they add up to 100 and
    ''' orange otherwise. When somma is 0 the total is read from the cells. Otherwise somma is used
    ''' as given, which lets the validating handler pass a total that includes text not yet
    ''' committed.
    ''' </summary>
    Private Sub Riga_Colora(riga As Integer, somma As Double)
        On Error Resume Next

        Dim backcolor As Color = Color.White
        Dim totale As Double
        If somma = 0.0 Then
            totale += Me.gridBollette(riga, E_COLONNE.H).CellValue
            totale += Me.gridBollette(riga, E_COLONNE.C).CellValue
            totale += Me.gridBollette(riga, E_COLONNE.W).CellValue
            totale += Me.gridBollette(riga, E_COLONNE.V).CellValue
            totale += Me.gridBollette(riga, E_COLONNE.L).CellValue
            totale += Me.gridBollette(riga, E_COLONNE.T).CellValue
            totale += Me.gridBollette(riga, E_COLONNE.Altro).CellValue
        Else
            totale = somma
        End If

        ' The tolerance is 0.01 either side of 100. Example: 33.33 + 33.33 + 33.34 is white, while
        ' 60 + 30 is orange.
        If Math.Abs(totale - 100) > 0.01 Then backcolor = Color.Orange

        Me.gridBollette(riga, E_COLONNE.H).BackColor = backcolor
        Me.gridBollette(riga, E_COLONNE.C).BackColor = backcolor
        Me.gridBollette(riga, E_COLONNE.W).BackColor = backcolor
        Me.gridBollette(riga, E_COLONNE.V).BackColor = backcolor
        Me.gridBollette(riga, E_COLONNE.L).BackColor = backcolor
        Me.gridBollette(riga, E_COLONNE.T).BackColor = backcolor
        Me.gridBollette(riga, E_COLONNE.Altro).BackColor = backcolor

    End Sub

    ''' <summary>
    ''' Rebuilds both charts from the collection, not the grid. The left chart stacks each bill's
    ''' consumption split by service, and the right chart shows consumption per calendar year.
    ''' Callers run Registra2 first when the grid has changed.
    ''' </summary>
    Private Sub Grafico()
        On Error Resume Next

        If IsNothing(Me.ChartBollette) Then Exit Sub

        Me.ChartBollette.SvuotaGrafico()
        Me.ChartBolletteAnnuali.SvuotaGrafico()

        If Me.Bollette Is Nothing Then Exit Sub


        Dim pEtichetteGrafico As New List(Of String)

        Dim cAnnuali As New Dictionary(Of Integer, Double)
        Dim pDizioConsumi As New Dictionary(Of String, List(Of Double))

        ' The per-bill chart gets 70% of the width and the yearly chart gets the rest.
        Me.SplitterGrafico.SplitterDistance = Me.SplitterGrafico.Width * 0.7

        pDizioConsumi.Add("H", New List(Of Double))
        pDizioConsumi.Add("C", New List(Of Double))
        pDizioConsumi.Add("W", New List(Of Double))
        pDizioConsumi.Add("V", New List(Of Double))
        pDizioConsumi.Add("L", New List(Of Double))
        pDizioConsumi.Add("T", New List(Of Double))
        pDizioConsumi.Add("A", New List(Of Double))

        Dim i As Integer = 1
        For Each b In Me.Bollette

            ' Excluded bills and bills without positive consumption are skipped. Labels count only
            ' the bills that are kept, so label 3 is the third bill charted, not the third grid
            ' row.
            If b.Consumo <= 0 Or b.Esclusa Then Continue For

            Dim etichetta As String = i.ToString
            i += 1
            pEtichetteGrafico.Add(etichetta)

            ' Example: Consumo 1000 with PercRISC 80 and PercACS 20 gives H 800 and W 200.
            ' Percentages that do not sum to 100 make the stacked bar differ from the bill total.
            Dim consumoH As Double = b.Consumo * b.PercRISC / 100
            Dim consumoC As Double = b.Consumo * b.PercRAFF / 100
            Dim consumoW As Double = b.Consumo * b.PercACS / 100
            Dim consumoV As Double = b.Consumo * b.PercVENT / 100
            Dim consumoL As Double = b.Consumo * b.PercILL / 100
            Dim consumoT As Double = b.Consumo * b.PercTRA / 100
            Dim consumoA As Double = b.Consumo * b.PercALTRO / 100

            pDizioConsumi("H").Add(consumoH)
            pDizioConsumi("C").Add(consumoC)
            pDizioConsumi("W").Add(consumoW)
            pDizioConsumi("V").Add(consumoV)
            pDizioConsumi("L").Add(consumoL)
            pDizioConsumi("T").Add(consumoT)
            pDizioConsumi("A").Add(consumoA)

            Dim annoDa As Integer = b.Dal.Year
            Dim annoAl As Integer = b.Al.Year

            If Not cAnnuali.ContainsKey(annoDa) Then cAnnuali.Add(annoDa, 0)
            ' A bill inside one year adds all of its consumption to that year. A bill crossing a
            ' year end is split between its start and end years by day count.
            If annoDa = annoAl Then
                cAnnuali(annoDa) += b.Consumo
            Else
                If Not cAnnuali.ContainsKey(annoAl) Then cAnnuali.Add(annoAl, 0)

                ' Example: 01/12/2023 to 30/01/2024 spans 60 days, 30 of them up to 31/12/2023, so
                ' each year gets half of the consumption.
                Dim numGiorniTotali As Integer = Math.Abs(DateDiff(DateInterval.Day, b.Dal, b.Al))
                Dim numGiorniAnno1 As Integer = Math.Abs(DateDiff(DateInterval.Day, b.Dal, New Date(annoDa, 12, 31)))

                cAnnuali(annoDa) += b.Consumo * numGiorniAnno1 / numGiorniTotali
                cAnnuali(annoAl) += b.Consumo * (1 - numGiorniAnno1 / numGiorniTotali)
            End If
        Next

        Me.ChartBollette.SetGrafico_Bollette("Bollette: consumi registrati [" & Me.Bollette.UMConsumo & "]", "", pEtichetteGrafico.ToArray, pDizioConsumi, Me.pDizioColori, Me.Bollette.UMConsumo)
        Me.ChartBollette.CaricaGrafico(False, "", 0.0F)

        Dim pEtichetteGraficoAnnuali As New List(Of String)
        Dim pDizioConsumi2 As New List(Of Double)
        Dim pDizioConsumi3 As New Dictionary(Of String, List(Of Double))
        ' Each year becomes its own series with one value per year: its total at its own position
        ' and 0 elsewhere. Example: with years 2022 and 2023 the series are [v, 0] and [0, v].
        ' This gives every year its own column in the dictionary's enumeration order.
        i = 0
        For Each el In cAnnuali
            pDizioConsumi3.Add(el.Key.ToString, New List(Of Double))
            pEtichetteGraficoAnnuali.Add(el.Key.ToString)

            For j = 1 To i
                pDizioConsumi3(el.Key.ToString).Add(0)
            Next
            pDizioConsumi3(el.Key.ToString).Add(el.Value)

            i += 1
            For j = i To cAnnuali.Count - 1
                pDizioConsumi3(el.Key.ToString).Add(0)
            Next
        Next

        Me.ChartBolletteAnnuali.SetGrafico_Bollette_Annuali("Consumo annuale [" & Me.Bollette.UMConsumo & "]", "", "", pEtichetteGraficoAnnuali.ToArray, pDizioConsumi3, Nothing)
        Me.ChartBolletteAnnuali.CaricaGrafico(False, "", 0.0F)

    End Sub
    ''' <summary>
    ''' Shows or hides the second tariff-band columns using only the first bill's bi-hourly flag.
    ''' With no bills the columns stay as they were.
    ''' </summary>
    Private Sub Mostra_Bioraria()
        On Error Resume Next

        If Me.Bollette Is Nothing OrElse Me.Bollette.Count = 0 Then Exit Sub

        Me.gridBollette.BeginUpdate()

        Dim hide As Boolean = Not Me.Bollette(0).FasciaBiOraria
        Me.gridBollette.HideCols(E_COLONNE.Costo2) = hide
        Me.gridBollette.HideCols(E_COLONNE.Consumo2) = hide

        Me.gridBollette.EndUpdate()
        Me.gridBollette.Refresh()


    End Sub
    ''' <summary>
    ''' Loads the collection into the grid, replacing all rows. It also marks year changes, greys
    ''' out excluded bills, colours percentage totals and sets the bi-hourly button without
    ''' triggering its handler. Columns and heights are refreshed at the end and totals are
    ''' recomputed.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        Me.FasciaBiOraria = False

        Dim annoCorr As Integer
        Dim annoRif As Integer

        If Not Me.Bollette Is Nothing Then

            Me.gridBollette.BeginUpdate()

            Me.gridBollette.RowCount = Me.Bollette.Count

            ' The start year must be known before the loop so that the first comparison has a
            ' reference.
            If Me.Bollette.Count > 0 Then annoCorr = Math.Max(Me.Bollette(0).Dal.Year, Me.Bollette(0).Al.Year)

            For i = 0 To Me.Bollette.Count - 1

                Me.FasciaBiOraria = Me.Bollette(i).FasciaBiOraria
                annoCorr = Math.Max(Me.Bollette(i).Dal.Year, Me.Bollette(i).Al.Year)
                ' Since i counts from zero, RowStyles(i) is the grid row just above the current
                ' bill, so the border goes under the last bill of the previous year. MettiRighe
                ' recomputes all borders after the loop.
                If annoCorr <> annoRif Then
                    If i > 0 Then
                        Me.gridBollette.RowStyles(i).Borders.Bottom = rigaAnno
                    End If
                End If

                ' The checkbox shows inclusion, so it is the inverse of Esclusa.
                Me.gridBollette(i + 1, E_COLONNE.Includi).CellValue = Not Me.Bollette(i).Esclusa
                Me.gridBollette(i + 1, E_COLONNE.Dal).CellValue = Me.Bollette(i).Dal
                Me.gridBollette(i + 1, E_COLONNE.Al).CellValue = Me.Bollette(i).Al
                Me.gridBollette(i + 1, E_COLONNE.Costo).CellValue = Me.Bollette(i).Costo1
                Me.gridBollette(i + 1, E_COLONNE.Consumo).CellValue = Me.Bollette(i).Consumo1
                Me.gridBollette(i + 1, E_COLONNE.Costo2).CellValue = Me.Bollette(i).Costo2
                Me.gridBollette(i + 1, E_COLONNE.Consumo2).CellValue = Me.Bollette(i).Consumo2

                If Me.Bollette(i).Consumo > 0 Then
                    ' The unit cost uses both tariff bands. Example: 120 + 30 over 100 + 50 gives
                    ' 1.0.
                    Me.gridBollette(i + 1, E_COLONNE.Unitario).CellValue = (Me.Bollette(i).Costo + Me.Bollette(i).Costo2) / (Me.Bollette(i).Consumo + Me.Bollette(i).Consumo2)
                End If

                Me.gridBollette(i + 1, E_COLONNE.H).CellValue = Me.Bollette(i).PercRISC
                Me.gridBollette(i + 1, E_COLONNE.W).CellValue = Me.Bollette(i).PercACS
                Me.gridBollette(i + 1, E_COLONNE.C).CellValue = Me.Bollette(i).PercRAFF
                Me.gridBollette(i + 1, E_COLONNE.V).CellValue = Me.Bollette(i).PercVENT
                Me.gridBollette(i + 1, E_COLONNE.L).CellValue = Me.Bollette(i).PercILL
                Me.gridBollette(i + 1, E_COLONNE.T).CellValue = Me.Bollette(i).PercTRA
                Me.gridBollette(i + 1, E_COLONNE.Altro).CellValue = Me.Bollette(i).PercALTRO
                Me.gridBollette(i + 1, E_COLONNE.Note).CellValue = Me.Bollette(i).Note

                Me.gridBollette(i + 1, 0).Borders.Left = Strumenti.Griglia.bordoGriglia208

                ' Excluded bills are drawn in grey, the same colour the checkbox and year-button
                ' handlers use.
                If Me.Bollette(i).Esclusa Then
                    Me.gridBollette.RowStyles(i + 1).TextColor = Color.Gray
                Else
                    Me.gridBollette.RowStyles(i + 1).TextColor = Color.Black
                End If

                Me.Riga_Colora(i + 1, 0)

                annoRif = Math.Max(Me.Bollette(i).Dal.Year, Me.Bollette(i).Al.Year)

                ' The "A" tag tells btnBioraria_CheckedChanged to ignore this programmatic change.
                ' The tag is cleared straight after.
                Me.btnBioraria.Tag = "A"
                Me.btnBioraria.Checked = Me.Bollette(i).FasciaBiOraria
                Me.btnBioraria.Tag = ""

            Next

            ' MettiRighe works from the grid dates, and Mostra_Bioraria from the first bill's
            ' flag.
            Me.MettiRighe()
            Me.Mostra_Bioraria()


        End If

        Me.gridBollette(0, 0).Borders.Left = Strumenti.Griglia.bordoGriglia208
        Me.SistemaLColonne()
        Me.SistemaHTabella()


        Me.gridBollette.EndUpdate()
        Me.gridBollette.Refresh()


        Me.CalcolaCostoMedioAnnuo()

    End Sub
    ''' <summary>
    ''' Clears all row borders and redraws a year separator under the last row of each year. A row's
    ''' year is the later of its Dal and Al years. Example: rows in 2022, 2022 and 2023 get a border
    ''' only under row 2.
    ''' </summary>
    Private Sub MettiRighe()
        On Error Resume Next

        Me.gridBollette.BeginUpdate()
        Dim annoRif As Integer
        Dim annoCorr As Integer
        Dim dataDa As Date
        Dim dataAl As Date
        For i = 1 To Me.gridBollette.RowCount
            Me.gridBollette.RowStyles(i).Borders.ResetAll()
            ' A cell that does not hold a date leaves the previous row's date in place, so such a
            ' row takes its neighbour's year.
            If IsDate(Me.gridBollette(i, E_COLONNE.Dal).CellValue) Then dataDa = CDate(Me.gridBollette(i, E_COLONNE.Dal).CellValue)
            If IsDate(Me.gridBollette(i, E_COLONNE.Al).CellValue) Then dataAl = CDate(Me.gridBollette(i, E_COLONNE.Al).CellValue)

            annoCorr = Math.Max(dataDa.Year, dataAl.Year)

            If annoCorr <> annoRif Then
                ' annoRif is still 0 on the first row, so no border is ever drawn above it.
                If i > 0 AndAlso annoRif <> 0 Then
                    If i > 1 Then
                        Me.gridBollette.RowStyles(i - 1).Borders.Bottom = rigaAnno
                    End If

                End If
            End If
            annoRif = annoCorr
        Next

        Me.gridBollette.EndUpdate()

    End Sub
    ''' <summary>
    ''' Applies the fixed column widths and the visibility rules, gives Note whatever width is left,
    ''' and rewrites the unit-bearing headers for the current bi-hourly state.
    ''' </summary>
    Public Sub SistemaLColonne()
        On Error Resume Next

        Me.Mostra_Bioraria()

        Me.gridBollette.ColWidths(0) = 30
        Me.gridBollette.ColWidths(E_COLONNE.Includi) = 30
        Me.gridBollette.ColWidths(E_COLONNE.Dal) = 85
        Me.gridBollette.ColWidths(E_COLONNE.Al) = 85
        Me.gridBollette.ColWidths(E_COLONNE.Costo) = 120
        Me.gridBollette.ColWidths(E_COLONNE.Consumo) = 120
        Me.gridBollette.ColWidths(E_COLONNE.Costo2) = 120
        Me.gridBollette.ColWidths(E_COLONNE.Consumo2) = 120
        Me.gridBollette.ColWidths(E_COLONNE.Unitario) = 60
        Me.gridBollette.ColWidths(E_COLONNE.H) = 60
        Me.gridBollette.ColWidths(E_COLONNE.W) = 60
        Me.gridBollette.ColWidths(E_COLONNE.C) = 60
        Me.gridBollette.ColWidths(E_COLONNE.V) = 60
        Me.gridBollette.ColWidths(E_COLONNE.L) = 60
        Me.gridBollette.ColWidths(E_COLONNE.T) = 60
        Me.gridBollette.ColWidths(E_COLONNE.Altro) = 60

        Me.gridBollette.HideCols(E_COLONNE.Costo) = Me.Semplificato
        Me.gridBollette.HideCols(E_COLONNE.Unitario) = Me.Semplificato
        Me.gridBollette.HideCols(E_COLONNE.Altro) = Me.Semplificato

        ' Each service column is hidden when the project says the building has no system for that
        ' service, or when the simplified layout is on.
        Me.gridBollette.HideCols(E_COLONNE.H) = ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 OrElse Me.Semplificato
        Me.gridBollette.HideCols(E_COLONNE.H) = ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 OrElse Me.Semplificato
        Me.gridBollette.HideCols(E_COLONNE.C) = ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 OrElse Me.Semplificato
        Me.gridBollette.HideCols(E_COLONNE.W) = ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 OrElse Me.Semplificato
        Me.gridBollette.HideCols(E_COLONNE.V) = ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 OrElse Me.Semplificato
        Me.gridBollette.HideCols(E_COLONNE.L) = ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 OrElse Me.Semplificato
        Me.gridBollette.HideCols(E_COLONNE.T) = ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 OrElse Me.Semplificato

        ' Note fills the width left after the visible columns and a vertical scrollbar, but never
        ' drops below 100. Example: a 1200-pixel grid with a 17-pixel scrollbar starts from 1178
        ' and subtracts each visible column.
        Dim w As Integer = Me.gridBollette.Width - 5 - SystemInformation.VerticalScrollBarWidth

        ' The loop stops at ColCount - 1, which leaves out the Note column being sized.
        For i As Integer = 0 To Me.gridBollette.ColCount - 1
            If Not Me.gridBollette.GetColHidden(i) Then
                w = w - Me.gridBollette.ColWidths(i)
            End If
        Next
        If w < 100 Then w = 100

        Me.gridBollette.ColWidths(E_COLONNE.Note) = w

        If Not Me.Bollette Is Nothing Then

            ' Square brackets are stripped from the resource so that the unit can be added in
            ' brackets of its own.
            Dim s As String = My.Resources.Consumo.ToUpper
            s = s.Replace("[", "")
            s = s.Replace("]", "")

            If Me.FasciaBiOraria Then
                ' Example: with unit kWh the header reads "CONSUMO f1 [kWh]". If the unit already
                ' carries brackets, the "]]" and later "[[" replacements fold them back to a
                ' single pair.
                Me.gridBollette(0, 5).Text = String.Format("{0} f1 [{1}]", s, Me.Bollette.UMConsumo).Replace("]]", "]")
                Me.gridBollette(0, 7).Text = String.Format("{0} f2 [{1}]", s, Me.Bollette.UMConsumo).Replace("]]", "]")
            Else
                Me.gridBollette(0, 5).Text = String.Format("{0} [{1}]", s, Me.Bollette.UMConsumo).Replace("]]", "]")
            End If

            Me.gridBollette(0, 8).Text = "[€/" & Me.Bollette.UMConsumo & "]"

            Me.gridBollette(0, 5).Text = Me.gridBollette(0, 5).Text.Replace("[[", "[")
            Me.gridBollette(0, 7).Text = Me.gridBollette(0, 7).Text.Replace("[[", "[")
            Me.gridBollette(0, 8).Text = Me.gridBollette(0, 8).Text.Replace("[[", "[")

        End If


        ' The horizontal scrollbar is disabled so the grid always fits its width, which the Note
        ' column sizing relies on.
        Me.gridBollette.HScrollBehavior = CType(1, GridScrollbarMode)
        If Not Me.gridBollette.HScrollBar.InnerScrollBar Is Nothing Then Me.gridBollette.HScrollBar.InnerScrollBar.Visible = False

    End Sub
    ''' <summary>
    ''' Sets the splitter so the grid pane shows whole rows: at least five, at most half the
    ''' splitter height, and otherwise one for each bill. Example with a 26-pixel header, 26-pixel
    ''' rows, a 40-pixel totals panel and a 25-pixel toolbar: 10 rows want 352 pixels. A 600-pixel
    ''' splitter caps this at 300, and 300 minus 67 is 233, which fits 8 rows, so the distance
    ''' becomes 208 + 67 + 3 = 278.
    ''' </summary>
    Public Sub SistemaHTabella()
        On Error Resume Next

        Me.gridBollette.BeginUpdate()


        Me.MIN_HEIGHT_TABELLA = Me.gridBollette.RowHeights(0) + Me.gridBollette.DefaultRowHeight * 5 + Me.PanelMedie.Height + 1
        If ShowToolbar Then Me.MIN_HEIGHT_TABELLA = MIN_HEIGHT_TABELLA + Me.ToolStripBolletta.Height

        ' If half the splitter is smaller than the minimum, the minimum wins.
        Me.MAX_HEIGHT_TABELLA = Me.SplitterBollette.Height / 2
        If Me.MAX_HEIGHT_TABELLA < MIN_HEIGHT_TABELLA Then Me.MAX_HEIGHT_TABELLA = MIN_HEIGHT_TABELLA


        Dim newh As Integer = Me.gridBollette.RowHeights(0) + Me.gridBollette.DefaultRowHeight * Me.gridBollette.RowCount + Me.PanelMedie.Height + 1
        If ShowToolbar Then newh = newh + Me.ToolStripBolletta.Height


        If newh < MIN_HEIGHT_TABELLA Then newh = MIN_HEIGHT_TABELLA
        If newh > MAX_HEIGHT_TABELLA Then newh = MAX_HEIGHT_TABELLA

        newh = newh - (Me.gridBollette.RowHeights(0) + Me.PanelMedie.Height + 1)

        ' Rounds down to whole rows so that no row is left partly visible.
        Dim righeDaMostrare As Integer = Math.Floor(newh / Me.gridBollette.DefaultRowHeight)
        newh = righeDaMostrare * Me.gridBollette.DefaultRowHeight + (Me.gridBollette.RowHeights(0) + Me.PanelMedie.Height + 1) + 3

        Me.SplitterBollette.SplitterDistance = newh

        If Not Me.gridBollette.HScrollBar.InnerScrollBar Is Nothing Then Me.gridBollette.HScrollBar.InnerScrollBar.Visible = False

        Me.gridBollette.HScrollBehavior = GridScrollbarMode.Disabled
        Me.gridBollette.EndUpdate()
        Me.gridBollette.Refresh()
    End Sub
    ''' <summary>
    ''' Aggiorna le informazioni del grafico: utilizzarla dopo che è stato ridimensionato il form o il control
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AggiornaGrafici()
        ' Grafico already loads both charts; they are loaded again here after the rebuild.
        On Error Resume Next

        Me.Grafico()

        Me.ChartBollette.CaricaGrafico(False, "", 0.0F)
        Me.ChartBolletteAnnuali.CaricaGrafico(False, "", 0.0F)

    End Sub
    ''' <summary>
    ''' Rebuilds the collection from the grid. Only rows with a non-empty numeric consumption become
    ''' bills, and one bill is made per start date, in ascending date order. Returns False only when
    ''' there is no collection. checkDateUguali decides whether repeated start dates are reported.
    ''' </summary>
    Private Function Registra2(checkDateUguali As Boolean) As Boolean
        On Error Resume Next
        If Me.Bollette Is Nothing Then Return False

        Me.Bollette.Clear()

        Dim data As Date
        Dim datacontrolata As New SortedList(Of Date, Integer)
        Dim i As Integer
        For i = 1 To Me.gridBollette.RowCount
            ' Rows without a usable consumption value stay in the grid but never reach the
            ' collection.
            If Me.gridBollette(i, E_COLONNE.Consumo).Text <> "" AndAlso IsNumeric(Me.gridBollette(i, E_COLONNE.Consumo).CellValue) Then
                data = Me.gridBollette(i, E_COLONNE.Dal).CellValue

                ' Bills are keyed by their start date, so the first row with a given date wins.
                ' Example: rows with Dal 01/03, 01/01 and 01/03 produce bills for 01/01 and for
                ' the first 01/03 row.
                If datacontrolata.ContainsKey(data) Then
                    If checkDateUguali Then
                        MsgBox(
                            String.Format("{0}: hai inserito più di una bolletta per il periodo {1}." & vbNewLine & _
                                          "Se possiedi bollette diverse per servizio, inserisci il valore totale e utilizza la ripartizione in percentuale.", Me.Bollette.NomeCombustibile, data.ToShortDateString),
                               MsgBoxStyle.Information,
                               My.Resources.Attenzione)
                    End If
                Else
                    datacontrolata.Add(data, i)
                End If


            End If
        Next

        ' SortedList enumerates in ascending date order, so the collection ends up sorted by Dal
        ' no matter how the grid rows are ordered.
        For Each el In datacontrolata
            i = el.Value
            If Me.gridBollette(i, E_COLONNE.Consumo).Text <> "" AndAlso IsNumeric(Me.gridBollette(i, E_COLONNE.Consumo).CellValue) Then

                Dim b As New clBolletta

                ' A bill counts as excluded only when the checkbox value equals False.
                b.Esclusa = Me.gridBollette(i, E_COLONNE.Includi).CellValue = False
                b.Dal = Me.gridBollette(i, E_COLONNE.Dal).CellValue
                b.Al = Me.gridBollette(i, E_COLONNE.Al).CellValue
                b.Costo1 = Me.gridBollette(i, E_COLONNE.Costo).CellValue
                b.Consumo1 = Me.gridBollette(i, E_COLONNE.Consumo).CellValue
                b.Costo2 = Me.gridBollette(i, E_COLONNE.Costo2).CellValue
                b.Consumo2 = Me.gridBollette(i, E_COLONNE.Consumo2).CellValue
                b.CostoUnitario = Me.gridBollette(i, E_COLONNE.Unitario).CellValue
                b.PercRISC = Me.gridBollette(i, E_COLONNE.H).CellValue
                b.PercACS = Me.gridBollette(i, E_COLONNE.W).CellValue
                b.PercRAFF = Me.gridBollette(i, E_COLONNE.C).CellValue
                b.PercVENT = Me.gridBollette(i, E_COLONNE.V).CellValue
                b.PercILL = Me.gridBollette(i, E_COLONNE.L).CellValue
                b.PercTRA = Me.gridBollette(i, E_COLONNE.T).CellValue
                b.PercALTRO = Me.gridBollette(i, E_COLONNE.Altro).CellValue
                b.Note = Me.gridBollette(i, E_COLONNE.Note).Text
                ' Every bill gets the control-wide bi-hourly flag, not a flag of its own row.
                b.FasciaBiOraria = Me.FasciaBiOraria

                Me.Bollette.Add(b)

            End If
        Next

        Return True

    End Function
    ''' <summary>
    ''' Public sync that reports repeated start dates to the user.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If Not Me.Registra2(True) Then Return False
        Return True

    End Function
    ''' <summary>
    ''' Syncs the collection, then shows one button for each of up to five years with that year's
    ''' consumption, and stores the year in the button's Tag for the toggle handler. It also updates
    ''' numeroBollette and Costo, and always raises Aggiorna.
    ''' </summary>
    Private Sub CalcolaCostoMedioAnnuo()
        On Error Resume Next

        Dim anni As List(Of Integer)
        Dim s As String
        Me.Registra2(False)

        ' All five buttons are hidden first, so years that have disappeared lose their buttons.
        Me.ButtonX1.Visible = False
        Me.ButtonX2.Visible = False
        Me.ButtonX3.Visible = False
        Me.ButtonX4.Visible = False
        Me.ButtonX5.Visible = False

        If Not Me.Bollette Is Nothing Then
            s = "{0}: <b>{1}</b> {2}"
            ' Years past the fifth get no button, because only indexes 0 to 4 are handled below.
            anni = Me.Bollette.Anni(False)
            For i As Integer = 0 To anni.Count - 1
                Select Case i
                    Case 0
                        Me.ButtonX1.Text = String.Format(s, anni(i).ToString, Me.Bollette.Consumo(anni(i), True).ToString("N2"), Me.Bollette.UMConsumo)
                        Me.ButtonX1.Visible = True
                        Me.ButtonX1.Tag = anni(i)
                    Case 1
                        Me.ButtonX2.Text = String.Format(s, anni(i).ToString, Me.Bollette.Consumo(anni(i), True).ToString("N2"), Me.Bollette.UMConsumo)
                        Me.ButtonX2.Visible = True
                        Me.ButtonX2.Tag = anni(i)
                    Case 2
                        Me.ButtonX3.Text = String.Format(s, anni(i).ToString, Me.Bollette.Consumo(anni(i), True).ToString("N2"), Me.Bollette.UMConsumo)
                        Me.ButtonX3.Visible = True
                        Me.ButtonX3.Tag = anni(i)
                    Case 3
                        Me.ButtonX4.Text = String.Format(s, anni(i).ToString, Me.Bollette.Consumo(anni(i), True).ToString("N2"), Me.Bollette.UMConsumo)
                        Me.ButtonX4.Visible = True
                        Me.ButtonX4.Tag = anni(i)
                    Case 4
                        Me.ButtonX5.Text = String.Format(s, anni(i).ToString, Me.Bollette.Consumo(anni(i), True).ToString("N2"), Me.Bollette.UMConsumo)
                        Me.ButtonX5.Visible = True
                        Me.ButtonX5.Tag = anni(i)
                End Select
            Next

            Me.numeroBollette = Me.Bollette.Count
            Me.Costo = Me.Bollette.Costo(0, True)

        End If

        RaiseEvent Aggiorna(Me, New EventArgs)

    End Sub
    ''' <summary>
    ''' Empties both the grid and the collection. If there is no collection, the Clear failure is
    ''' skipped.
    ''' </summary>
    Public Sub Nuovo()
        On Error Resume Next
        Me.gridBollette.RowCount = 0
        Me.Bollette.Clear()
    End Sub
    ''' <summary>
    ''' Fills the bills print template and saves it to the temporary folder, and optionally adds a
    ''' footer and opens it. Returns the saved file's path. A sync with the duplicate-date warning
    ''' runs first, so the printout matches the grid.
    ''' </summary>
    Public Function Stampa(Optional aprisubito As Boolean = True) As String
        On Error Resume Next

        Me.Registra()

        Dim loadsettings As New TXTextControl.LoadSettings
        loadsettings.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)


        Dim u0 As String
        On Error Resume Next
        u0 = System.IO.Path.Combine(Programma.Folder_Templates, "diagnosi_bollette.doc")

        Me.TextControl1.Text = ""

        ' The text control is moved past the right edge so it can be loaded while out of sight.
        Me.TextControl1.Left = Me.Width + 20
        Me.TextControl1.Visible = True

        If Me.TextControl1.Selection Is Nothing Then
            Me.TextControl1.Selection = New TXTextControl.Selection(0, 0)
        End If
        Dim pstart As Integer = Me.TextControl1.Selection.Start
        ' The template path ends in .doc, so the non-docx branch does the loading.
        If u0.ToLower.EndsWith(".docx") Then
            Me.TextControl1.Selection.Load(u0, TXTextControl.StreamType.WordprocessingML, loadsettings)
        Else
            Me.TextControl1.Selection.Load(u0, CType(64, TXTextControl.StreamType), loadsettings)
        End If


        Dim el As TXTextControl.ApplicationField
        For Each el In Me.TextControl1.ApplicationFields
            ' Only fields at or after the insertion point belong to the template just loaded. Each
            ' COMBUSTIBILE field has the collection fill in its data at that position.
            If el.Start >= pstart Then
                Select Case el.Parameters(0).ToUpper
                    Case "COMBUSTIBILE"
                        Me.TextControl1.Selection.Start = el.Start
                        Me.Bollette.SostituisciCampi_Stampa(Me.TextControl1)
                End Select
            End If
        Next


        ' The footer is added only when the file is opened straight away.
        If aprisubito Then StampaGenerica.AggiungiPieDiPagina(Me.TextControl1, False, True, Nothing)

        Dim pDestFile As String
        pDestFile = System.IO.Path.Combine(Me.FolderTemp, "diagnosi_bollette.doc")
        ' Any earlier printout at the same path is deleted before saving.
        If System.IO.File.Exists(pDestFile) Then System.IO.File.Delete(pDestFile)

        GestoreTxtControl.SalvaFile(Me.TextControl1, pDestFile)

        If aprisubito Then
            StampaGenerica.ApriFile(pDestFile, False, False)
        End If

        Me.TextControl1.Visible = False

        Return pDestFile

    End Function
    ''' <summary>
    ''' True when there are rows and either a selection exists or the current cell is on a data row.
    ''' </summary>
    Public Function CanDelete() As Boolean
        On Error Resume Next
        If Me.gridBollette.RowCount = 0 Then Return False
        If Me.gridBollette.Selections.Count > 0 Then Return True
        If Me.gridBollette.CurrentCell.RowIndex > 0 AndAlso Not Me.gridBollette.CurrentCell.RowIndex > gridBollette.RowCount Then Return True

        Return False
    End Function
    ''' <summary>
    ''' Collapsing the second splitter panel hides both charts.
    ''' </summary>
    Public Sub MostraGrafici(mostra As Boolean)
        Me.SplitterBollette.Panel2Collapsed = Not mostra
    End Sub
    Public Property FolderTemp As String
    ''' <summary>
    ''' initForm runs after InitializeComponent because it adds the charts to designer-made panels
    ''' and styles the designer-made grid.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.initForm()
    End Sub

    ''' <summary>
    ''' Applies the bi-hourly button state to every bill and to the control flag. It is ignored
    ''' while the toolbar is hidden, before New_Load finishes (pEsci), and during Mostra's
    ''' programmatic update (Tag "A").
    ''' </summary>
    Private Sub btnBioraria_CheckedChanged(sender As Object, e As EventArgs) Handles btnBioraria.CheckedChanged
        On Error Resume Next
        If Not Me.ToolStripBolletta.Visible Then Exit Sub
        If Me.pEsci OrElse Me.btnBioraria.Tag = "A" Then Exit Sub

        For i As Integer = 0 To Me.Bollette.Count - 1
            Me.Bollette(i).FasciaBiOraria = Me.btnBioraria.Checked
        Next
        Me.FasciaBiOraria = Me.btnBioraria.Checked

    End Sub

    Private Sub btnNuoveBollette_Click(sender As Object, e As EventArgs) Handles btnNuoveBollette.Click
        RaiseEvent NuoveBollette(Me, New System.EventArgs)
    End Sub
    Private Sub btnImportaExcel_Click(sender As Object, e As EventArgs) Handles btnImportaExcel.Click
        RaiseEvent ImportaExcel(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when there are rows to lose.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        If Me.gridBollette.RowCount > 0 Then
            If MsgBox(My.Resources.Elimino_tutte_le_bollette_regi, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If
        Me.Nuovo()
    End Sub
    ''' <summary>
    ''' Uses the same event as the new-bills button, so the host decides how a bill is added.
    ''' </summary>
    Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click
        RaiseEvent NuoveBollette(Me, New System.EventArgs)
    End Sub
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        Me.Riga_Elimina()
    End Sub

    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        Me.Riga_Duplica()
    End Sub
    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Me.Stampa(True)
    End Sub

    Private Sub gridBollette_ClipboardCut(sender As Object, e As GridCutPasteEventArgs) Handles gridBollette.ClipboardCut

    End Sub

    Private Sub gridBollette_ClipboardPaste(sender As Object, e As GridCutPasteEventArgs) Handles gridBollette.ClipboardPaste


    End Sub

    Private Sub gridBollette_ClipboardCopy(sender As Object, e As GridCutPasteEventArgs) Handles gridBollette.ClipboardCopy


    End Sub

    ''' <summary>
    ''' Same Note width rule as SistemaLColonne, so the last column keeps filling the grid as it is
    ''' resized.
    ''' </summary>
    Private Sub gridBollette_Resize(sender As Object, e As EventArgs) Handles gridBollette.Resize
        On Error Resume Next

        Dim w As Integer = Me.gridBollette.Width - 5 - SystemInformation.VerticalScrollBarWidth
        For i As Integer = 0 To Me.gridBollette.ColCount - 1
            If Not Me.gridBollette.GetColHidden(i) Then
                w = w - Me.gridBollette.ColWidths(i)
            End If
        Next
        If w < 100 Then w = 100

        Me.gridBollette.ColWidths(E_COLONNE.Note) = w

    End Sub

    ''' <summary>
    ''' Commits an edit left open when focus moves away, so the value reaches the grid before any
    ''' sync.
    ''' </summary>
    Private Sub gridBollette_LostFocus(sender As Object, e As EventArgs) Handles gridBollette.LostFocus
        On Error Resume Next
        If Me.gridBollette.CurrentCell.IsEditing Then Me.gridBollette.CurrentCell.EndEdit()
    End Sub

    Private Sub gridBollette_KeyDown(sender As Object, e As KeyEventArgs) Handles gridBollette.KeyDown

    End Sub
    ''' <summary>
    ''' Cancels selections covering more than one column when they lie entirely within columns 1–8
    ''' (Includi to Unitario) or end on column 16 (Note). Single-column selections are never
    ''' cancelled. Example: 9–15 across the percentages is allowed, 3–5 is cancelled, 10–16 is
    ''' cancelled.
    ''' </summary>
    Private Sub gridBollette_SelectionChanging(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles gridBollette.SelectionChanging
        If e.Range.Left <> e.Range.Right Then
            If (e.Range.Left <= 8 And e.Range.Right <= 8) OrElse (e.Range.Left <= 16 AndAlso e.Range.Right = 16) Then
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' On the last column, Enter uses a different direction so it does not try to move right past
    ''' the grid.
    ''' </summary>
    Private Sub gridBollette_CurrentCellChanged(sender As Object, e As EventArgs) Handles gridBollette.CurrentCellChanged
        Dim colonna As Integer = Me.gridBollette.CurrentCell.ColIndex
        If colonna = Me.gridBollette.ColCount Then
            Me.gridBollette.EnterKeyBehavior = CType(9, GridDirectionType)
        Else
            Me.gridBollette.EnterKeyBehavior = GridDirectionType.Right
        End If

    End Sub

    ''' <summary>
    ''' While a service percentage is being edited, adds the typed text of the current cell to the
    ''' stored values of the others and colours the row. The loop stops once the total passes 100,
    ''' which is already enough to mark the row. Example: H stored at 70 and 40 typed in W gives
    ''' 110, so the row turns orange. A total of 0 makes Riga_Colora read the stored cells instead.
    ''' </summary>
    Private Sub gridBollette_CurrentCellValidating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles gridBollette.CurrentCellValidating
        On Error Resume Next

        Select Case Me.gridBollette.CurrentCell.ColIndex
            Case E_COLONNE.H To E_COLONNE.Altro
                Dim s As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = Me.gridBollette.CurrentCell.Renderer
                Dim totale As Double = 0

                For i As Integer = E_COLONNE.H To E_COLONNE.Altro
                    If i = Me.gridBollette.CurrentCell.ColIndex Then
                        If Not String.IsNullOrEmpty(s.ControlText) AndAlso IsNumeric(s.ControlText) Then
                            totale += CDbl(s.ControlText)
                        End If
                    Else
                        If IsNumeric(Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, i).CellValue) Then
                            totale += Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, i).CellValue
                        End If
                    End If

                    If totale > 100 Then Exit For
                Next

                Riga_Colora(Me.gridBollette.CurrentCell.RowIndex, totale)

        End Select

    End Sub

    ''' <summary>
    ''' Once a value is accepted, cost and consumption cells are normalised to two decimals and the
    ''' unit cost is recomputed, while percentages are capped at 100 and kept to one decimal. Both
    ''' cases then refresh totals and charts and notify the host.
    ''' </summary>
    Private Sub gridBollette_CurrentCellValidated(sender As Object, e As EventArgs) Handles gridBollette.CurrentCellValidated
        On Error Resume Next

        Select Case Me.gridBollette.CurrentCell.ColIndex
            Case E_COLONNE.Dal, E_COLONNE.Al


            Case E_COLONNE.Costo, E_COLONNE.Consumo, E_COLONNE.Costo2, E_COLONNE.Consumo2

                Dim s As Syncfusion.Windows.Forms.Grid.GridCurrentCell
                s = sender.CurrentCell
                If Not s Is Nothing Then
                    Dim v As Double = 0
                    ' Text that is not numeric is stored as 0.
                    If IsNumeric(s.Renderer.ControlText) Then v = s.Renderer.ControlText
                    sender(s.RowIndex, s.ColIndex).CellValue = v.ToString("N2")
                End If

                Dim costo As Double = Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Costo).CellValue
                Dim consumo As Double = Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Consumo).CellValue

                costo += Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Costo2).CellValue
                consumo += Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Consumo2).CellValue

                ' The unit cost uses both bands and is written only when both sums are non-zero.
                ' Example: costs 120 + 30 over consumptions 100 + 50 gives 1.000. A zero on either
                ' side stores 0.
                If Not costo = 0 And Not consumo = 0 Then
                    Dim unitario As Double = costo / consumo
                    Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Unitario).CellValue = Format(unitario, "#,##0.000")
                Else
                    Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Unitario).CellValue = 0
                End If

                ' CalcolaCostoMedioAnnuo syncs the collection before Grafico reads it.
                Me.CalcolaCostoMedioAnnuo()
                Me.Grafico()
                RaiseEvent Aggiorna(sender, e)


            Case E_COLONNE.H, E_COLONNE.W, E_COLONNE.C, E_COLONNE.V, E_COLONNE.L, E_COLONNE.T, E_COLONNE.Altro

                Dim s As Syncfusion.Windows.Forms.Grid.GridCurrentCell
                s = sender.CurrentCell
                If Not s Is Nothing Then
                    Dim v As Double = 0
                    If IsNumeric(s.Renderer.ControlText) Then v = s.Renderer.ControlText
                    ' Example: typing 120 stores 100.0.
                    If v > 100 Then v = 100
                    sender(s.RowIndex, s.ColIndex).CellValue = v.ToString("N1")
                End If



                Me.CalcolaCostoMedioAnnuo()
                Me.Grafico()
                RaiseEvent Aggiorna(sender, e)

        End Select


    End Sub

    ''' <summary>
    ''' Date edits only refresh totals and charts. For value columns, when the edit ends because the
    ''' cell is being left rather than by the keyboard, the typed number is copied into every
    ''' non-header cell of the selected ranges, which gives a multi-cell fill.
    ''' </summary>
    Private Sub gridBollette_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridBollette.CurrentCellEditingComplete
        On Error Resume Next
        Select Case Me.gridBollette.CurrentCell.ColIndex
            Case E_COLONNE.Dal, E_COLONNE.Al
                Me.CalcolaCostoMedioAnnuo()
                Me.Grafico()
                RaiseEvent Aggiorna(sender, e)

            Case E_COLONNE.Costo, E_COLONNE.Consumo, E_COLONNE.Costo2, E_COLONNE.Consumo2, _
               E_COLONNE.H, E_COLONNE.W, E_COLONNE.C, E_COLONNE.V, E_COLONNE.L, E_COLONNE.T, _
               E_COLONNE.Note
                Dim gc As Syncfusion.Windows.Forms.Grid.GridCurrentCell = Me.gridBollette.CurrentCell
                ' Edits already ending through EndEdit are not spread to the selection.
                If gc.IsInEndEdit Then Exit Sub

                If gc.IsInDeactivate Then
                    Dim gridrangeinfolist As New GridRangeInfoList

                    Me.gridBollette.Selections.GetSelectedRanges(gridrangeinfolist, True)

                    Dim gridrangeinfo As GridRangeInfo
                    For Each gridrangeinfo In gridrangeinfolist

                        Dim i, y As Integer


                        i = gridrangeinfo.Top
                        y = gridrangeinfo.Bottom

                        For i = gridrangeinfo.Top To gridrangeinfo.Bottom
                            If i = 0 Then Continue For
                            For j = gridrangeinfo.Left To gridrangeinfo.Right
                                If j = 0 Then Continue For

                                ' Only numeric text is copied, so a text note is never spread
                                ' across the selection.
                                If IsNumeric(gc.Renderer.ControlText) Then Me.gridBollette(i, j).CellValue = CDbl(gc.Renderer.ControlText)
                            Next
                        Next

                    Next


                Else

                    ' Siamo via tastiera (editing), quindi non possiamo consentire le modifiche multiple

                End If

        End Select
    End Sub

    ''' <summary>
    ''' Outside the Note column, typing "." or "," when it is not the program's decimal separator is
    ''' replaced by that separator, added at the end of the text. Example: with "," as the
    ''' separator, "." typed into "12" gives "12,".
    ''' </summary>
    Private Sub grid_CurrentCellKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles gridBollette.CurrentCellKeyPress
        If Me.gridBollette.CurrentCell.ColIndex = E_COLONNE.Note Then Exit Sub

        If e.KeyChar.Equals(Convert.ToChar(".")) = True Or e.KeyChar.Equals(Convert.ToChar(",")) = True Then

            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True

                Dim gtbcr As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = sender.CurrentCell.Renderer
                gtbcr.ControlText = gtbcr.ControlText + Programma.Sep_Dec

                ' The caret is moved to the end so typing continues after the separator.
                gtbcr.TextBox.SelectionStart = gtbcr.TextBox.TextLength

                gtbcr.TextBox.SelectionLength = 1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Main entry after Bollette is assigned. It names the chart files after the fuel, loads the
    ''' grid, draws the charts, sets the cover and the layout, and finally clears pEsci so the
    ''' bi-hourly button starts applying changes.
    ''' </summary>
    Public Sub New_Load(cartellaTemp As String)
        On Error Resume Next

        Me.FolderTemp = cartellaTemp

        If Not Me.Bollette Is Nothing Then
            ' The fuel name keeps each fuel's chart files in the temporary folder separate.
            Me.ChartBollette.NomeFile = System.IO.Path.Combine(Me.FolderTemp, "CHART_DIAGNOSI_BOLLETTE_" & Me.Bollette.NomeCombustibile & ".html")
            Me.ChartBolletteAnnuali.NomeFile = System.IO.Path.Combine(Me.FolderTemp, "CHART_DIAGNOSI_ANNUALE_" & Me.Bollette.NomeCombustibile & ".html")
        End If

        Me.Mostra()
        Me.Grafico()

        Me.AggiornaWizard()

        Me.SistemaHTabella()
        Me.SistemaLColonne()

        pEsci = False

    End Sub

    ''' <summary>
    ''' Aggiorna il cover ai nuovi dati
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AggiornaWizard()
        ' The cover shows only while the grid is empty, and only when a collection exists.
        On Error Resume Next
        If Not Me.Bollette Is Nothing Then
            Me.PanelCover.Visible = Me.gridBollette.RowCount = 0

        End If
    End Sub

    ''' <summary>
    ''' The charts are rebuilt on every resize so they fill their panels again.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)

        Me.Grafico()
    End Sub

    ''' <summary>
    ''' Clicking an Includi checkbox flips it and applies the new state to every row whose Dal year
    ''' matches. The text turns grey for excluded rows and black for included ones, then the
    ''' collection, charts and totals are refreshed. Cancelling the event stops the grid from
    ''' flipping the box a second time. Example: excluding a 2023 bill excludes every bill that
    ''' starts in 2023.
    ''' </summary>
    Private Sub gridBollette_CheckBoxClick(sender As Object, e As GridCellClickEventArgs) Handles gridBollette.CheckBoxClick
        On Error Resume Next
        Dim gb As GridControl = sender

        If e.ColIndex = 1 Then
            ' Modalità multi
            If gb(e.RowIndex, e.ColIndex).CellValue Then
                gb(e.RowIndex, e.ColIndex).CellValue = False
            Else
                gb(e.RowIndex, e.ColIndex).CellValue = True
            End If

            Dim annoRiferimento As Integer
            ' The year comes from the start date only, while the year buttons and separators use
            ' the later of the two years.
            annoRiferimento = CDate(gb(e.RowIndex, 2).CellValue).Year

            gb.BeginUpdate()

            Dim diSeleziona As Boolean = gb(e.RowIndex, e.ColIndex).CellValue
            If diSeleziona Then
                Me.gridBollette.RowStyles(e.RowIndex).TextColor = Color.Black
            Else
                Me.gridBollette.RowStyles(e.RowIndex).TextColor = Color.Gray
            End If

            For i As Integer = 1 To gb.RowCount
                If i = e.RowIndex Then Continue For

                If CDate(gb(i, 2).CellValue).Year = annoRiferimento Then

                    If diSeleziona Then
                        Me.gridBollette.RowStyles(i).TextColor = Color.Black
                    Else
                        Me.gridBollette.RowStyles(i).TextColor = Color.Gray
                    End If

                    gb(i, 1).CellValue = diSeleziona

                End If

            Next

            gb.EndUpdate()
            gb.Refresh()


            Me.Registra2(False)

            Me.Grafico()
            Me.CalcolaCostoMedioAnnuo()
            e.Cancel = True


        End If


    End Sub

    ''' <summary>
    ''' A year button toggles every row whose Dal year equals its Tag. If more of those rows are
    ''' included than excluded they are all excluded, otherwise all included. Example: 3 included
    ''' and 2 excluded exclude all five, while a 2–2 tie includes all four.
    ''' </summary>
    Private Sub buttonx1_LinkClicked(sender As Object, e As System.EventArgs) Handles ButtonX1.Click, ButtonX2.Click, ButtonX3.Click, ButtonX4.Click, ButtonX5.Click
        On Error Resume Next
        Dim a As Integer = sender.tag
        Dim numElementiTrue As Integer
        Dim numElementiFalse As Integer
        Dim annoRiferimento As Integer
        Dim includereloescludere As Boolean

        For i As Integer = 1 To Me.gridBollette.RowCount
            annoRiferimento = CDate(Me.gridBollette(i, 2).CellValue).Year
            If a = annoRiferimento Then
                If Me.gridBollette(i, 1).CellValue Then
                    numElementiTrue += 1
                Else
                    numElementiFalse += 1
                End If
            End If
        Next

        Me.gridBollette.BeginUpdate()

        If numElementiTrue > numElementiFalse Then
            includereloescludere = False
        Else
            includereloescludere = True
        End If

        For i As Integer = 1 To Me.gridBollette.RowCount
            annoRiferimento = CDate(Me.gridBollette(i, 2).CellValue).Year
            If a = annoRiferimento Then
                Me.gridBollette(i, 1).CellValue = includereloescludere
                If includereloescludere Then
                    Me.gridBollette.RowStyles(i).TextColor = Color.Black
                Else
                    Me.gridBollette.RowStyles(i).TextColor = Color.Gray
                End If
            End If
        Next

        Me.gridBollette.EndUpdate()
        Me.gridBollette.Refresh()

        Me.SistemaLColonne()

        Me.Registra2(False)
        Me.Grafico()
        Me.CalcolaCostoMedioAnnuo()

    End Sub

    ''' <summary>
    ''' Delete removes the selected bills after confirmation, and marking the key handled stops it
    ''' from clearing the cell instead.
    ''' </summary>
    Private Sub gridBollette_CurrentCellKeyDown(sender As Object, e As KeyEventArgs) Handles gridBollette.CurrentCellKeyDown
        If e.KeyCode = Keys.Delete Then
            Me.Riga_Elimina()
            e.Handled = True
        End If
    End Sub
End Class
