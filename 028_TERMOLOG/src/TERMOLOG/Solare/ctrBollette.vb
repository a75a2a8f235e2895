' Edits a list of energy bills in a Syncfusion grid, keeps the bound Bollette collection in step
' with it, draws two charts, prints a report and turns the bills into monthly load entries on
' clGlobal.impiantoSolareF. The grid is the working copy: Mostra fills it from Bollette, and
' Registra2 clears Bollette and rebuilds it from the grid rows. That is why nearly every edit
' handler ends with Registra2, or with CalcolaCostoMedioAnnuo (which calls it first), and then
' Grafico. Callers assign Bollette and then call New_Load, which fills the grid, draws the charts
' and clears pEsci. Grid row n (from 1) maps to bill n-1, and row 0 holds the headers.
#Region "Imports"

Imports System.IO
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Solare
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses
Imports System.ComponentModel

#End Region

Namespace TERMOLOG.Solare
Public Class ctrBollette

#Region "Events"

    ''' <summary>
    ''' Raised by btnAnnulla_Click after the year panel is hidden and the toolbar is shown again.
    ''' </summary>
    Public Event Annullato(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised by AggiornaWizard when Bollette is set and the grid has rows, and by
    ''' gridBollette_RowsInserted whenever rows exist after an insert.
    ''' </summary>
    Public Event GrigliaPiena(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised by AggiornaWizard only when Bollette is Nothing, and by gridBollette_RowsRemoved when
    ''' a successful removal leaves the grid with no rows.
    ''' </summary>
    Public Event GrigliaVuota(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised by btnNuoveBollette_Click before its dialog opens, and again by btnAggiungi_Click
    ''' after that click returns, so one press of btnAggiungi raises it twice.
    ''' </summary>
    Public Event NuoveBollette(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised before the import dialog opens, so listeners hear it whether or not the user confirms
    ''' the import.
    ''' </summary>
    Public Event ImportaExcel(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised by btnConvertiInCarico_Click only after CalcolaCarichiMensili has run for a selected
    ''' year.
    ''' </summary>
    Public Event ConversioneFinita(ByVal sender As System.Object, ByVal e As System.EventArgs)

#End Region

#Region "Declaration"

    ''' <summary>
    ''' The values are grid column indexes. Column 0 is the row header, so Includi starts at 1, and
    ''' Note at 17 is the last column, matching ColCount = 17 in initForm. Other code uses the raw
    ''' numbers 6, 7, 8 and 17 for Costo2, Consumo2, Unitario and Note, so renumbering this enum
    ''' means updating those literals too.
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
        POD = 16
        Note = 17

    End Enum

    ''' <summary>
    ''' Border drawn between rows whose year differs. Mostra puts it on the bottom of the last row
    ''' of the earlier year, and MettiRighe resets all borders and puts it on the top of the first
    ''' row of the new year.
    ''' </summary>
    Dim rigaAnno As GridBorder = New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(128, 128, 128), CType(2, GridBorderWeight))
    ''' <summary>
    ''' Stays True from construction until New_Load ends. While it is True,
    ''' btnBioraria_CheckedChanged returns at once, so setting the button during setup does not
    ''' rewrite the bills' band flag.
    ''' </summary>
    Private Property pEsci As Boolean = True

    Private Property RegistraCella As Boolean

    ''' <summary>
    ''' Raised at the end of every CalcolaCostoMedioAnnuo call and again by several edit and import
    ''' handlers, so a single user action can raise it more than once.
    ''' </summary>
    Public Event Aggiorna(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Keys H, C, W, V, L, T and A match the series keys built in Grafico. Each value is a hex
    ''' colour wrapped in single quotes. initForm fills it once, and Grafico passes it to
    ''' ChartBollette.
    ''' </summary>
    Private Property pDizioColori As Collections.Generic.Dictionary(Of String, String) = New Collections.Generic.Dictionary(Of String, String)

    Private Property MIN_HEIGHT_TABELLA As Integer
    Private Property MAX_HEIGHT_TABELLA As Integer

#End Region

#Region "Property"

    ''' <summary>
    ''' numeroBollette and Costo are outputs. CalcolaCostoMedioAnnuo refreshes both from the rebuilt
    ''' Bollette, and this control never reads them back.
    ''' </summary>
    Public Property numeroBollette As Integer

    Public Property Costo As Double

    ''' <summary>
    ''' Mostra sets this to the flag of the last bill it loads, and the toolbar toggle also sets it.
    ''' Registra2 stamps it onto every bill it rebuilds, and SistemaLColonne uses it to choose the
    ''' band headers.
    ''' </summary>
    Public Property FasciaBiOraria As Boolean

    ''' <summary>
    ''' The collection the grid shows and rebuilds. It must be assigned before New_Load; most
    ''' methods here exit early or skip their work when it is Nothing.
    ''' </summary>
    Public Property Bollette As clBollette

    ''' <summary>
    ''' Set by New_Load. The chart HTML file names and the printed document both point into this
    ''' folder.
    ''' </summary>
    Public Property FolderTemp As String

    Private Property pModificato As Boolean

#End Region

#Region "Visibility"

    ''' <summary>
    ''' Visibility of the toolbar also gates btnBioraria_CheckedChanged, which ignores changes while
    ''' the toolbar is hidden.
    ''' </summary>
    Public Property ShowToolbar As Boolean

        Get
            Return Me.ToolStripBolletta.Visible()
        End Get

        Set(ByVal value As Boolean)

            Me.ToolStripBolletta.Visible() = value

        End Set

    End Property

    ''' <summary>
    ''' Counts grid rows rather than collection items. It therefore includes rows not yet saved, and
    ''' rows without a numeric consumption that Registra2 would skip.
    ''' </summary>
    Public ReadOnly Property HoBollette As Boolean

        Get

            Return gridBollette.RowCount > 0

        End Get

    End Property

#End Region

#Region "Form management"


    ''' <summary>
    ''' Called from the constructor. It sets up images, tooltips, every column's type, format and
    ''' default value, and leaves the grid with one editable row. Bollette is normally still Nothing
    ''' at this point, so the headers that depend on the unit are finished later by SistemaLColonne.
    ''' </summary>
    Public Sub initForm()

        ' -----------------------------------------------------------------------------
        '
        ' Scopo: inizializzare il form
        '
        ' -----------------------------------------------------------------------------

        On Error Resume Next

        ' The cover panel starts on top of the grid panel; AggiornaWizard swaps their visibility
        ' once it knows whether the grid has rows.
        PanelCover.BringToFront()

        PanelGridBollette.Dock = DockStyle.Fill

        SplitterGrafico.Visible = False
        Me.btnBioraria.Visible() = False

        ' Each key is one of the series letters Grafico uses. A takes the colour of the Totale
        ' service, and each colour is quoted as a string literal for the chart.
        Me.pDizioColori.Add("H", String.Format("'{0}'", Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.H)))
        Me.pDizioColori.Add("C", String.Format("'{0}'", Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.C)))
        Me.pDizioColori.Add("W", String.Format("'{0}'", Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.W)))
        Me.pDizioColori.Add("V", String.Format("'{0}'", Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.V)))
        Me.pDizioColori.Add("L", String.Format("'{0}'", Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.L)))
        Me.pDizioColori.Add("T", String.Format("'{0}'", Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.T)))
        Me.pDizioColori.Add("A", String.Format("'{0}'", Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.Totale)))

        Me.btnImportaExcel.HoverImage = My.Resources.importa_excel_over
        Me.btnImportaExcel.Image = My.Resources.importa_excel

        Me.btnNuoveBollette.HoverImage = My.Resources.nuove_bollette_over
        Me.btnNuoveBollette.Image = My.Resources.nuove_bollette

        Me.btnConverti.Image = Archivi.My.Resources.risultati_16
        Me.btnAggiungi.Image = Archivi.My.Resources.aggiungi_16
        Me.btnNuovo.Image = Archivi.My.Resources.nuovo_
        Me.btnElimina.Image = Archivi.My.Resources.elimina_16
        Me.btnDuplica.Image = Archivi.My.Resources.duplica_16
        Me.btnBioraria.Image = Archivi.My.Resources.giorno_notte_16
        Me.btnStampa.Image = Archivi.My.Resources.PrintHS

        btnNuovo.ToolTipText = "Elimina tutte le registrazioni"
        btnElimina.ToolTipText = "Elimina la bolletta selezionat"
        btnDuplica.ToolTipText = "Duplica la bolletta selezionat"
        btnAggiungi.ToolTipText = "Aggiungi una bolletta"
        btnStampa.ToolTipText = "Stampa"

        Me.ToolStripBolletta.Renderer = New Strumenti.MyRendererToolbarPiatta()

        lblMedia.ForeColor() = Color.Gray

        'registra il tipo di cella
        RegisterCellModel.GridCellType(Me.gridBollette, CType(2, CustomCellTypes))

        ' BeginUpdate defers repainting until EndUpdate below, so the long run of style
        ' assignments redraws once instead of once per setting.
        gridBollette.BeginUpdate()

        ' Seventeen columns make indexes 1 to 17 (Includi to Note) addressable. One row gives the
        ' user a first line to type into before any bills are loaded.
        gridBollette.ColCount = 17
        gridBollette.RowCount = 1

        'creo il tema della griglia
        Strumenti.Griglia.initGriglia(gridBollette, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        'allineamento a destra per le colonne numeriche
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridBollette)

        'carico la riga delle intestazioni
        gridBollette.Font() = Strumenti.Programma.fontNuovo
        gridBollette.DefaultRowHeight() = 28

        ' Row 0 is the header row. Column styles set below apply to data rows, while these texts
        ' sit only in the header cells.
        gridBollette(0, E_COLONNE.Dal).Text = "DAL"
        gridBollette(0, E_COLONNE.Al).Text = "AL"
        gridBollette(0, E_COLONNE.Costo).Text = "COSTO"
        gridBollette(0, E_COLONNE.Costo2).Text = "COSTO"

        ' When reached from New, Bollette has not yet been assigned, so this block is skipped;
        ' SistemaLColonne rewrites these three headers once the collection exists.
        If Not Bollette Is Nothing Then
            gridBollette(0, E_COLONNE.Consumo).Text = "CONSUMO " & Bollette.UMConsumo & "]"
            gridBollette(0, E_COLONNE.Consumo2).Text = "CONSUMO  " & Bollette.UMConsumo & "]"
            gridBollette(0, E_COLONNE.Unitario).Text = "[€/" & Bollette.UMConsumo & "]"
        End If

        gridBollette(0, E_COLONNE.Includi).Text = ""

        gridBollette(0, E_COLONNE.H).Text = "% H"
        gridBollette(0, E_COLONNE.W).Text = "% W"
        gridBollette(0, E_COLONNE.C).Text = "% C"
        gridBollette(0, E_COLONNE.V).Text = "% V"
        gridBollette(0, E_COLONNE.L).Text = "% L"
        gridBollette(0, E_COLONNE.T).Text = "% T"
        gridBollette(0, E_COLONNE.Altro).Text = "% ALTRO"
        gridBollette(0, E_COLONNE.POD).Text = "POD"
        gridBollette(0, E_COLONNE.Note).Text = "NOTE"

        'assegno l'allineamento di cella della colonne
        gridBollette.ColStyles(E_COLONNE.Includi).HorizontalAlignment() = GridHorizontalAlignment.Right
        gridBollette.ColStyles(E_COLONNE.Dal).HorizontalAlignment() = GridHorizontalAlignment.Left
        gridBollette.ColStyles(E_COLONNE.Al).HorizontalAlignment() = GridHorizontalAlignment.Left
        gridBollette.ColStyles(E_COLONNE.Note).HorizontalAlignment() = GridHorizontalAlignment.Left

        'assegno i tooltip text
        gridBollette.ColStyles(E_COLONNE.Dal).CellTipText() = "Inizio periodo di rilevazione"
        gridBollette.ColStyles(E_COLONNE.Al).CellTipText() = "Fine periodo di rilevazione"
        gridBollette.ColStyles(E_COLONNE.Costo).CellTipText() = "Costo in euro riportato in bol"
        gridBollette.ColStyles(E_COLONNE.Costo2).CellTipText() = "Costo in euro riportato in bol"
        gridBollette.ColStyles(E_COLONNE.Consumo).CellTipText() = "Quantità di combustibile utili"
        gridBollette.ColStyles(E_COLONNE.Consumo2).CellTipText() = "Quantità di combustibile utili"
        gridBollette.ColStyles(E_COLONNE.Unitario).CellTipText() = "Costo unitario del combustibil"
        gridBollette.ColStyles(E_COLONNE.H).CellTipText() = " consumo per riscaldamento"
        gridBollette.ColStyles(E_COLONNE.W).CellTipText() = " consumo per produzione acqua "
        gridBollette.ColStyles(E_COLONNE.C).CellTipText() = "% consumo per raffrescamento"
        gridBollette.ColStyles(E_COLONNE.V).CellTipText() = "% consumo per ventilazione"
        gridBollette.ColStyles(E_COLONNE.L).CellTipText() = "% consumo per illuminazione"
        gridBollette.ColStyles(E_COLONNE.T).CellTipText() = "% consumo per trasporto"
        gridBollette.ColStyles(E_COLONNE.POD).CellTipText() = "Codice del POD"
        gridBollette.ColStyles(E_COLONNE.Altro).CellTipText() = "% consumo per altro servizio"
        gridBollette.ColStyles(E_COLONNE.Note).CellTipText() = "Note libere"

        'assegno il tipo di cella
        gridBollette.ColStyles(E_COLONNE.Dal).CellType() = CType(2, CustomCellTypes).ToString
        gridBollette.ColStyles(E_COLONNE.Al).CellType() = CType(2, CustomCellTypes).ToString
        gridBollette.ColStyles(E_COLONNE.Unitario).CellType = GridCellTypeName.Static

        gridBollette.ColStyles(E_COLONNE.Consumo).BackColor() = Drawing.Color.WhiteSmoke
        gridBollette.ColStyles(E_COLONNE.Consumo2).BackColor() = Drawing.Color.WhiteSmoke

        'assegno il tipo del valore
        gridBollette.ColStyles(E_COLONNE.Dal).CellValueType() = GetType(System.DateTime)
        gridBollette.ColStyles(E_COLONNE.Al).CellValueType() = GetType(System.DateTime)
        gridBollette.ColStyles(E_COLONNE.Costo).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.Consumo).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.Costo2).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.Consumo2).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.Unitario).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.H).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.W).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.C).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.V).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.L).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.T).CellValueType() = GetType(Double)
        gridBollette.ColStyles(E_COLONNE.Altro).CellValueType() = GetType(Double)

        'assegno il formato del valore
        gridBollette.ColStyles(E_COLONNE.Dal).Format() = "dd/MM/yyyy"
        gridBollette.ColStyles(E_COLONNE.Al).Format() = "dd/MM/yyyy"

        gridBollette.ColStyles(E_COLONNE.Costo).Format() = "#,##0.00"
        gridBollette.ColStyles(E_COLONNE.Consumo).Format() = "#,##0.00"
        gridBollette.ColStyles(E_COLONNE.Costo2).Format() = "#,##0.00"
        gridBollette.ColStyles(E_COLONNE.Consumo2).Format() = "#,##0.00"
        gridBollette.ColStyles(E_COLONNE.Unitario).Format() = "#,##0.000"

        gridBollette.ColStyles(E_COLONNE.H).Format() = "#,##0.0"
        gridBollette.ColStyles(E_COLONNE.W).Format() = "#,##0.0"
        gridBollette.ColStyles(E_COLONNE.C).Format() = "#,##0.0"
        gridBollette.ColStyles(E_COLONNE.V).Format() = "#,##0.0"
        gridBollette.ColStyles(E_COLONNE.L).Format() = "#,##0.0"
        gridBollette.ColStyles(E_COLONNE.T).Format() = "#,##0.0"
        gridBollette.ColStyles(E_COLONNE.Altro).Format() = "#,##0.0"

        'valori di default
        gridBollette.ColStyles(E_COLONNE.Dal).CellValue() = New DateTime(Now.Year, 1, 1)
        gridBollette.ColStyles(E_COLONNE.Al).CellValue() = New DateTime(Now.Year, 1, 31)

        gridBollette.ColStyles(E_COLONNE.Costo).CellValue() = 0
        gridBollette.ColStyles(E_COLONNE.Consumo).CellValue() = 0
        gridBollette.ColStyles(E_COLONNE.Costo2).CellValue() = 0
        gridBollette.ColStyles(E_COLONNE.Consumo2).CellValue() = 0
        gridBollette.ColStyles(E_COLONNE.Unitario).CellValue() = 0

        gridBollette.ColStyles(E_COLONNE.H).CellValue() = 100
        gridBollette.ColStyles(E_COLONNE.W).CellValue() = 0
        gridBollette.ColStyles(E_COLONNE.C).CellValue() = 0
        gridBollette.ColStyles(E_COLONNE.V).CellValue() = 0
        gridBollette.ColStyles(E_COLONNE.L).CellValue() = 0
        gridBollette.ColStyles(E_COLONNE.T).CellValue() = 0
        gridBollette.ColStyles(E_COLONNE.Altro).CellValue() = 0

        ' Includi is a boolean checkbox that defaults to True, so new rows count. Registra2 maps a
        ' False value to Esclusa on the rebuilt bill.
        gridBollette.ColStyles(E_COLONNE.Includi).CellType = GridCellTypeName.CheckBox
        gridBollette.ColStyles(E_COLONNE.Includi).CellValueType = GetType(Boolean)
        gridBollette.ColStyles(E_COLONNE.Includi).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("true", "false", "false", True)
        gridBollette.ColStyles(E_COLONNE.Includi).CellValue = True
        gridBollette.ColStyles(E_COLONNE.Includi).CellTipText = "Inlcude/esclude la bolletta dal calcolo di calibrazione"


        'senza questa impostazione non funzionano molti metodi della griglia
        gridBollette.ListBoxSelectionMode() = SelectionMode.None

        gridBollette.EnterKeyBehavior() = CType(4, GridDirectionType)

        gridBollette.HScrollBehavior() = GridScrollbarMode.Disabled
        gridBollette.EndUpdate()

        'permette lo svuotamento
        gridBollette.CutPaste.ClipboardFlags = 1544

        ' By the enum, columns 6 and 7 are Costo2 and Consumo2. They stay hidden until
        ' Mostra_Bioraria finds that the first bill uses two bands.
        gridBollette.HideCols(6) = True
        gridBollette.HideCols(7) = True

        gridBollette.HScrollPixel = False

        SistemaHTabella()

    End Sub

    ''' <summary>
    ''' Fills cmbAnno with each distinct year that appears in any bill's Dal or Al, stored as
    ''' strings in the order first met. A bill crossing the year end adds both years. The first
    ''' entry is selected so btnConvertiInCarico has a year, unless there are no bills.
    ''' </summary>
    Private Sub CalcolaRicavaAnni()

        On Error Resume Next

        Dim anni As List(Of String) = New List(Of String)

        For i As Integer = 0 To Bollette.Count - 1

            'verifico in che anno rientra
            If Not anni.Contains(Bollette.Item(i).Dal.Year.ToString) Then
                anni.Add(Bollette.Item(i).Dal.Year.ToString)
            End If

            If Not anni.Contains(Bollette.Item(i).Al.Year.ToString) Then
                anni.Add(Bollette.Item(i).Al.Year.ToString)
            End If

        Next

        Me.cmbAnno.Items.Clear()
        Me.cmbAnno.Items.AddRange(anni.ToArray)

        If Me.cmbAnno.Items.Count > 0 Then
            Me.cmbAnno.SelectedIndex() = 0
        End If

    End Sub

    ''' <summary>
    ''' Turns the bills into per-month loads for year anno. Each bill's consumption becomes a daily
    ''' rate. Every day from Dal up to the day before Al that falls in anno adds that rate to its
    ''' month, split into six shares by the bill's percentages. Each month with a positive share
    ''' gets a clUtenzaPhv in ListaUtenzeMensile, and its Energia is appended to the matching
    ''' CaricoMensile list.
    ''' </summary>
    Public Sub CalcolaCarichiMensili(anno As Integer)

        On Error Resume Next

        ' These starting values are overwritten per bill before they are read.
        Dim dataDa As New Date(2970, 1, 1)
        Dim dataAl As New Date(1970, 1, 1)
        Dim giorni As Integer

        Dim dataPartial As DateTime
        Dim leftPartial As Integer

        ' The lists are replaced on each call, so they hold only this run's values. They gain one
        ' entry per month with a positive share, not twelve fixed slots; a month with nothing adds
        ' no entry.
        clGlobal.impiantoSolareF.CaricoMensileH = New List(Of Single)
        clGlobal.impiantoSolareF.CaricoMensileW = New List(Of Single)
        clGlobal.impiantoSolareF.CaricoMensileC = New List(Of Single)
        clGlobal.impiantoSolareF.CaricoMensileL = New List(Of Single)
        clGlobal.impiantoSolareF.CaricoMensileV = New List(Of Single)
        clGlobal.impiantoSolareF.CaricoMensileT = New List(Of Single)
        clGlobal.impiantoSolareF.CaricoMensileA = New List(Of Single)

        'elimino le utenze precedenti prima di eseguire la conversione      
        If chkElimina.Checked() Then
            clGlobal.impiantoSolareF.EliminaUtenze()
        End If

        ' Per-POD branch: bills are grouped by POD or unit name, and each group's loads go either
        ' to a single unit or to the common parts.
        If Me.chkAssegnaAdUnita.Checked Then

            'Creo una copia delle bollette, così si può eliminare oer POD

            Dim BollettePer_POD As TERMOLOG.Archivi.DIAGNOSI.clBollette = New TERMOLOG.Archivi.DIAGNOSI.clBollette()

            'Creo la lista dei pod : complessi e semplici

            Dim pod As String
            Dim unita As String

            Dim PODomenclature As List(Of String) = New List(Of String)
            Dim AttributeName As String

            ' The group key is the POD when it is not empty, otherwise Unita. A bill with both
            ' empty is skipped by this branch entirely. The Contains check keeps each key once,
            ' however many bills share it.
            For iii = 0 To Bollette.Count - 1
                AttributeName = ""

                pod = Me.Bollette.Item(iii).POD
                unita = Me.Bollette.Item(iii).Unita

                If pod <> "" Then
                    AttributeName = pod
                Else

                    If unita <> "" Then
                        AttributeName = unita
                    End If

                End If

                If AttributeName = "" Then Continue For

                If Not PODomenclature.Contains(AttributeName) Then
                    PODomenclature.Add(AttributeName)
                End If
            Next

            Dim LeftValuesH As List(Of Double) = New List(Of Double)
            Dim LeftValuesC As List(Of Double) = New List(Of Double)
            Dim LeftValuesW As List(Of Double) = New List(Of Double)
            Dim LeftValuesV As List(Of Double) = New List(Of Double)
            Dim LeftValuesL As List(Of Double) = New List(Of Double)
            Dim LeftValuesT As List(Of Double) = New List(Of Double)


            Dim M_H() As Double
            ReDim M_H(11)
            Dim M_W() As Double
            ReDim M_W(11)
            Dim M_C() As Double
            ReDim M_C(11)
            Dim M_V() As Double
            ReDim M_V(11)
            Dim M_L() As Double
            ReDim M_L(11)
            Dim M_T() As Double
            ReDim M_T(11)

            For Each AttributeName In PODomenclature

                ' The answer decides ownership of every load made for this key: the complex case
                ' marks the load as common parts, and the other case looks up a unit's GUID by POD
                ' or name.
                Dim IsComplex As Boolean = clGlobal.impiantoSolareF.Condominio.IsPODCondominio(AttributeName)

                BollettePer_POD.Clear()

                For j = 0 To Me.Bollette.Count - 1

                    ' A bill joins a group when either its POD or its Unita equals the key. A bill
                    ' whose Unita equals another bill's POD therefore lands in both groups and is
                    ' counted twice.
                    If Bollette.Item(j).POD = AttributeName OrElse Bollette.Item(j).Unita = AttributeName Then
                        BollettePer_POD.Add(Me.Bollette.Item(j))
                    End If

                Next

                Dim utenzaF As clUtenzaPhv

                ''variabili per la ripartizione delle bollette

                LeftValuesH.Clear()
                LeftValuesW.Clear()
                LeftValuesC.Clear()
                LeftValuesV.Clear()
                LeftValuesL.Clear()
                LeftValuesT.Clear()

                For rbol As Integer = 0 To BollettePer_POD.Count - 1

                    dataDa = BollettePer_POD.Item(rbol).Dal
                    dataAl = BollettePer_POD.Item(rbol).Al

                    'giorni del periodo considerato
                    giorni = Math.Abs(DateDiff(DateInterval.Day, dataAl, dataDa))
                    Dim consumo As Double = BollettePer_POD.Item(rbol).Consumo1

                    'nel caso di bioraria sommo i due consumi
                    If BollettePer_POD.Item(rbol).FasciaBiOraria Then
                        consumo += BollettePer_POD.Item(rbol).Consumo2
                    End If

                    ' When Dal equals Al, giorni is 0 and the consumption is not divided. The walk
                    ' below then visits Dal once, so the whole amount lands on that single day.
                    If giorni > 0 Then
                        consumo = consumo / giorni
                    End If

                    'qui posso calcolare 3 consumi e li devo mandare sulle medie

                    Dim leftvalueH As Double = consumo * BollettePer_POD.Item(rbol).PercRISC / 100
                    LeftValuesH.Add(leftvalueH)

                    Dim leftvalueW As Double = consumo * BollettePer_POD.Item(rbol).PercACS / 100
                    LeftValuesW.Add(leftvalueW)

                    Dim leftvalueC As Double = consumo * BollettePer_POD.Item(rbol).PercRAFF / 100
                    LeftValuesC.Add(leftvalueC)

                    Dim leftvalueL As Double = consumo * BollettePer_POD.Item(rbol).PercILL / 100
                    LeftValuesL.Add(leftvalueL)

                    Dim leftvalueV As Double = consumo * BollettePer_POD.Item(rbol).PercVENT / 100
                    LeftValuesV.Add(leftvalueV)

                    Dim leftvalueT As Double = consumo * BollettePer_POD.Item(rbol).PercTRA / 100
                    LeftValuesT.Add(leftvalueT)

                Next

                'Ora calcolo i valori medi

                Array.Clear(M_H, 0, 12)
                Array.Clear(M_W, 0, 12)
                Array.Clear(M_C, 0, 12)
                Array.Clear(M_L, 0, 12)
                Array.Clear(M_V, 0, 12)
                Array.Clear(M_T, 0, 12)


                For rbol As Integer = 0 To LeftValuesH.Count - 1

                    ' Worked trace for Dal on the 1st and Al on the 31st: days 1 to 30 each add
                    ' 10, and the loop exits when the date reaches Al, so the month gets 300. A
                    ' day outside anno adds nothing. A bill whose Al is not after Dal adds one
                    ' day's rate and stops.
                    dataPartial = BollettePer_POD.Item(rbol).Dal
                    'scorro il periodo mensile
                    While True

                        If dataPartial.Year = anno Then
                            leftPartial = dataPartial.Month - 1
                            'questo componente è rappresentato
                            M_H(leftPartial) += LeftValuesH(rbol)
                            M_W(leftPartial) += LeftValuesW(rbol)
                            M_C(leftPartial) += LeftValuesC(rbol)
                            M_L(leftPartial) += LeftValuesL(rbol)
                            M_V(leftPartial) += LeftValuesV(rbol)
                            M_T(leftPartial) += LeftValuesT(rbol)
                        End If

                        dataPartial = DateAdd(DateInterval.Day, 1, dataPartial)
                        If dataPartial >= BollettePer_POD.Item(rbol).Al Then Exit While
                    End While

                Next

                'Ora crea gli utenza PHV

                For j = 0 To M_H.Length - 1

                    ' j is a 0-based month, while ListaUtenzeMensile is indexed by month number,
                    ' hence j + 1. A month whose total is zero or negative creates no utenza.
                    If M_H(j) > 0 Then

                        utenzaF = New clUtenzaPhv(M_H(j), "Bollette energia - Riscaldamento")
                        utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                        utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioH

                        If IsComplex Then
                            utenzaF.CaricoPartiComuni() = True
                        Else
                            utenzaF.GUIDUnita() = clGlobal.impiantoSolareF.Condominio.getUnitaFromPODONome(AttributeName).GUID
                        End If

                        clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                        clGlobal.impiantoSolareF.CaricoMensileH.Add(utenzaF.Energia)
                    End If

                    If M_W(j) > 0 Then

                        utenzaF = New clUtenzaPhv(M_W(j), "Bollette energia - ACS")
                        utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                        utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioW

                        If IsComplex Then
                            utenzaF.CaricoPartiComuni() = True
                        Else
                            utenzaF.GUIDUnita() = clGlobal.impiantoSolareF.Condominio.getUnitaFromPODONome(AttributeName).GUID
                        End If

                        clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                        clGlobal.impiantoSolareF.CaricoMensileW.Add(utenzaF.Energia)
                    End If

                    If M_C(j) > 0 Then
                        utenzaF = New clUtenzaPhv(M_C(j), "Bollette energia - Raffrescamento")
                        utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                        utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioC

                        If IsComplex Then
                            utenzaF.CaricoPartiComuni() = True
                        Else
                            utenzaF.GUIDUnita() = clGlobal.impiantoSolareF.Condominio.getUnitaFromPODONome(AttributeName).GUID
                        End If

                        clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                        clGlobal.impiantoSolareF.CaricoMensileC.Add(utenzaF.Energia)
                    End If

                    If M_L(j) > 0 Then

                        utenzaF = New clUtenzaPhv(M_L(j), "Bollette energia - Illuminazione")
                        utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                        utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioL

                        If IsComplex Then
                            utenzaF.CaricoPartiComuni() = True
                        Else
                            utenzaF.GUIDUnita() = clGlobal.impiantoSolareF.Condominio.getUnitaFromPODONome(AttributeName).GUID
                        End If

                        clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                        clGlobal.impiantoSolareF.CaricoMensileL.Add(utenzaF.Energia)
                    End If

                    If M_V(j) > 0 Then

                        utenzaF = New clUtenzaPhv(M_V(j), "Bollette energia - Ventilazione")
                        utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                        utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioV

                        If IsComplex Then
                            utenzaF.CaricoPartiComuni() = True
                        Else
                            utenzaF.GUIDUnita() = clGlobal.impiantoSolareF.Condominio.getUnitaFromPODONome(AttributeName).GUID
                        End If

                        clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                        clGlobal.impiantoSolareF.CaricoMensileV.Add(utenzaF.Energia)
                    End If

                    If M_T(j) > 0 Then

                        utenzaF = New clUtenzaPhv(M_T(j), "Bollette energia - Trasporto")
                        utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                        utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioT

                        If IsComplex Then
                            utenzaF.CaricoPartiComuni() = True
                        Else
                            utenzaF.GUIDUnita() = clGlobal.impiantoSolareF.Condominio.getUnitaFromPODONome(AttributeName).GUID
                        End If

                        clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                        clGlobal.impiantoSolareF.CaricoMensileT.Add(utenzaF.Energia)
                    End If

                Next

            Next

        Else

            'Crea il carico sommando tutte e bollette dell'anno e assegnando alle parti comuni

            Dim LeftValuesH As List(Of Double) = New List(Of Double)
            ' Single-pool branch: every bill counts regardless of POD or unit, and every load goes
            ' to the common parts.
            Dim LeftValuesW As List(Of Double) = New List(Of Double)
            Dim LeftValuesC As List(Of Double) = New List(Of Double)
            Dim LeftValuesL As List(Of Double) = New List(Of Double)
            Dim LeftValuesV As List(Of Double) = New List(Of Double)
            Dim LeftValuesT As List(Of Double) = New List(Of Double)

            Dim M_H() As Double
            Dim M_W() As Double
            Dim M_C() As Double
            Dim M_L() As Double
            Dim M_V() As Double
            Dim M_T() As Double

            Dim utenzaF As clUtenzaPhv

            ' The same daily-rate calculation as the per-POD branch, applied to the whole
            ' collection.
            For rbol As Integer = 0 To Bollette.Count - 1

                dataDa = Me.Bollette.Item(rbol).Dal
                dataAl = Me.Bollette.Item(rbol).Al

                'giorni del periodo considerato
                giorni = Math.Abs(DateDiff(DateInterval.Day, dataAl, dataDa))
                Dim consumo As Double = Bollette.Item(rbol).Consumo1

                'nel caso di bioraria sommo i due consumi
                If Bollette.Item(rbol).FasciaBiOraria Then
                    consumo += Bollette.Item(rbol).Consumo2
                End If

                If giorni > 0 Then
                    consumo = consumo / giorni
                End If

                'qui posso calcolare 3 consumi e li devo mandare sulle medie

                Dim leftvalueH As Double = consumo * Bollette.Item(rbol).PercRISC / 100
                LeftValuesH.Add(leftvalueH)

                Dim leftvalueW As Double = consumo * Bollette.Item(rbol).PercACS / 100
                LeftValuesW.Add(leftvalueW)

                Dim leftvalueC As Double = consumo * Bollette.Item(rbol).PercRAFF / 100
                LeftValuesC.Add(leftvalueC)

                Dim leftvalueL As Double = consumo * Bollette.Item(rbol).PercILL / 100
                LeftValuesL.Add(leftvalueL)

                Dim leftvalueV As Double = consumo * Bollette.Item(rbol).PercVENT / 100
                LeftValuesV.Add(leftvalueV)

                Dim leftvalueT As Double = consumo * Bollette.Item(rbol).PercTRA / 100
                LeftValuesT.Add(leftvalueT)

            Next

            ' The arrays are allocated once with twelve zeroed slots; there is only one pass here,
            ' so no clearing is needed.
            ReDim M_H(11)
            ReDim M_W(11)
            ReDim M_C(11)
            ReDim M_L(11)
            ReDim M_V(11)
            ReDim M_T(11)

            ' The same day-by-day walk as above: only days in anno add, and the walk stops when
            ' the date reaches Al.
            For rbol As Integer = 0 To LeftValuesH.Count - 1

                dataPartial = Me.Bollette.Item(rbol).Dal
                'scorro il periodo mensile
                While True

                    If dataPartial.Year = anno Then
                        leftPartial = dataPartial.Month - 1
                        'questo componente è rappresentato
                        M_H(leftPartial) += LeftValuesH(rbol)
                        M_W(leftPartial) += LeftValuesW(rbol)
                        M_C(leftPartial) += LeftValuesC(rbol)
                        M_L(leftPartial) += LeftValuesL(rbol)
                        M_V(leftPartial) += LeftValuesV(rbol)
                        M_T(leftPartial) += LeftValuesT(rbol)
                    End If

                    dataPartial = DateAdd(DateInterval.Day, 1, dataPartial)
                    If dataPartial >= Bollette.Item(rbol).Al Then Exit While
                End While

            Next

            'Ora crea gli utenza PHV

            For j = 0 To M_H.Length - 1

                ' Each month with a positive share becomes a load on the common parts; there is no
                ' unit lookup in this branch.
                If M_H(j) > 0 Then

                    utenzaF = New clUtenzaPhv(M_H(j), "Bollette energia - Riscaldamento")
                    utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                    utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioH
                    utenzaF.CaricoPartiComuni() = True

                    clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                    clGlobal.impiantoSolareF.CaricoMensileH.Add(utenzaF.Energia)
                End If

                If M_W(j) > 0 Then

                    utenzaF = New clUtenzaPhv(M_W(j), "Bollette energia - ACS")
                    utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                    utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioW
                    utenzaF.CaricoPartiComuni() = True


                    clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                    clGlobal.impiantoSolareF.CaricoMensileW.Add(utenzaF.Energia)
                End If

                If M_C(j) > 0 Then
                    utenzaF = New clUtenzaPhv(M_C(j), "Bollette energia - Raffrescamento")
                    utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                    utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioC
                    utenzaF.CaricoPartiComuni() = True

                    clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                    clGlobal.impiantoSolareF.CaricoMensileC.Add(utenzaF.Energia)
                End If

                If M_L(j) > 0 Then

                    utenzaF = New clUtenzaPhv(M_L(j), "Bollette energia - Illuminazione")
                    utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                    utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioL
                    utenzaF.CaricoPartiComuni() = True

                    clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                    clGlobal.impiantoSolareF.CaricoMensileL.Add(utenzaF.Energia)
                End If

                If M_V(j) > 0 Then

                    utenzaF = New clUtenzaPhv(M_V(j), "Bollette energia - Ventilazione")
                    utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                    utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioV
                    utenzaF.CaricoPartiComuni() = True

                    clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                    clGlobal.impiantoSolareF.CaricoMensileV.Add(utenzaF.Energia)
                End If

                If M_T(j) > 0 Then

                    utenzaF = New clUtenzaPhv(M_T(j), "Bollette energia - Trasporto")
                    utenzaF.Tipo() = clUtenzaPhv.ETIPOUTENZA.Carico
                    utenzaF.TipoCarico() = clUtenzaPhv.ETIPOCARICO.ServizioT
                    utenzaF.CaricoPartiComuni() = True

                    clGlobal.impiantoSolareF.ListaUtenzeMensile(j + 1).Add(utenzaF)
                    clGlobal.impiantoSolareF.CaricoMensileT.Add(utenzaF.Energia)
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Replaces the grid rows with the given list, writing item i into row i + 1, and then saves
    ''' and redraws. Only the first band's cost and consumption are written. Unitario is set as
    ''' Costo divided by Consumo when Consumo is above zero; otherwise it is left to the column
    ''' default.
    ''' </summary>
    Public Sub Importa(ByVal bollette As List(Of TERMOLOG.Archivi.DIAGNOSI.clBolletta))

        On Error Resume Next

        gridBollette.BeginUpdate()

        ' Setting RowCount trims or extends the grid to the list size, so an empty list leaves no
        ' data rows.
        gridBollette.RowCount() = bollette.Count
        For indice = 0 To bollette.Count - 1
            gridBollette(indice + 1, E_COLONNE.Includi).CellValue = True
            gridBollette(indice + 1, E_COLONNE.Dal).CellValue = bollette(indice).Dal
            gridBollette(indice + 1, E_COLONNE.Al).CellValue = bollette(indice).Al
            gridBollette(indice + 1, E_COLONNE.Costo).CellValue = bollette(indice).Costo1
            gridBollette(indice + 1, E_COLONNE.Consumo).CellValue = bollette(indice).Consumo1
            If bollette(indice).Consumo > 0 Then
                gridBollette(indice + 1, E_COLONNE.Unitario).CellValue = bollette(indice).Costo / bollette(indice).Consumo
            End If
            gridBollette(indice + 1, E_COLONNE.H).CellValue = bollette(indice).PercRISC
            gridBollette(indice + 1, E_COLONNE.W).CellValue = bollette(indice).PercACS
            gridBollette(indice + 1, E_COLONNE.C).CellValue = bollette(indice).PercRAFF
            gridBollette(indice + 1, E_COLONNE.V).CellValue = bollette(indice).PercVENT
            gridBollette(indice + 1, E_COLONNE.L).CellValue = bollette(indice).PercILL
            gridBollette(indice + 1, E_COLONNE.T).CellValue = bollette(indice).PercTRA
            gridBollette(indice + 1, E_COLONNE.Altro).CellValue = bollette(indice).PercALTRO
            gridBollette(indice + 1, E_COLONNE.POD).CellValue = bollette(indice).POD
            gridBollette(indice + 1, E_COLONNE.Note).CellValue = bollette(indice).Note

            ' Passing 0 makes Riga_Colora sum the percentages just written to the row and paint
            ' them orange if they do not total 100.
            Riga_Colora(indice + 1, 0)
            gridBollette(indice + 1, E_COLONNE.Costo).CellValueType = GetType(Double)
            gridBollette(indice + 1, E_COLONNE.Consumo).CellValueType = GetType(Double)
            gridBollette(indice + 1, E_COLONNE.Unitario).CellValueType = GetType(Double)
            gridBollette(indice + 1, E_COLONNE.H).CellValueType = GetType(Double)
            gridBollette(indice + 1, E_COLONNE.C).CellValueType = GetType(Double)
            gridBollette(indice + 1, E_COLONNE.W).CellValueType = GetType(Double)
            gridBollette(indice + 1, E_COLONNE.V).CellValueType = GetType(Double)
            gridBollette(indice + 1, E_COLONNE.L).CellValueType = GetType(Double)
            gridBollette(indice + 1, E_COLONNE.T).CellValueType = GetType(Double)
            gridBollette(indice + 1, E_COLONNE.Altro).CellValueType = GetType(Double)

        Next

        SistemaLColonne()
        gridBollette.EndUpdate()
        gridBollette.Refresh()

        ' CalcolaCostoMedioAnnuo begins with Registra2, so Bollette is rebuilt from the imported
        ' rows here. The Registra2 call at the end repeats that save after AggiornaWizard.
        CalcolaCostoMedioAnnuo()
        gridBollette.Refresh()

        'aggiorna grafici e righe selezionati
        AggiornaWizard()

        Registra2(False)
    End Sub


    ''' <summary>
    ''' Inserts a row after the current row, or at the end when there is no data row selected. Its
    ''' dates continue from the latest Al in the grid and its other values are copied from the row
    ''' above. It then resizes, redraws, saves and refreshes the totals.
    ''' </summary>
    Public Sub Riga_Aggiungi()

        On Error Resume Next

        Dim Data As Date
        gridBollette.BeginUpdate()
        'prendo la data più alta delle righe presenti
        Data = Nothing
        ' Data starts as the minimum date, so any real Al beats it; cells that are not dates are
        ' skipped. The result is the largest Al in any row, not necessarily the last row's.
        For indice As Integer = 1 To Me.gridBollette.RowCount
            If IsDate(gridBollette(indice, E_COLONNE.Al).CellValue()) AndAlso Data < gridBollette(indice, E_COLONNE.Al).CellValue() Then Data = gridBollette(indice, E_COLONNE.Al).CellValue()
        Next

        'determino il punto di inserimento della riga
        'A PATTO CHE LE RIGHE SIANO ORDINATE DALLA PIU' VECCHIA ALLA MIGLIORE

        Dim Riga As Integer


        ' A header cell or no selection gives an index of 0 or less, and the row is then appended
        ' after the last one.
        Riga = gridBollette.CurrentCell.RowIndex

        If Riga <= 0 Then Riga = Me.gridBollette.RowCount


        Riga += 1

        If Riga <= 0 Then Riga = 1

        'inserisco la riga

        gridBollette.Rows.InsertRange(Riga, 1)

        'che di default è inclusa
        gridBollette(Riga, E_COLONNE.Includi).CellValue = True

        'assegno le date

        If Data <> Nothing Then

            ' Dal becomes the day after the latest Al, and Al becomes one month later minus a day.
            ' Example: a latest Al on the 31st of month M gives Dal on the 1st of M + 1 and Al on
            ' the last day of M + 1. With no dated row, the cells keep the column defaults.
            Data = DateAdd(DateInterval.Day, 1, Data)
            gridBollette(Riga, E_COLONNE.Dal).CellValue = Data

            Data = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, Data))
            gridBollette(Riga, E_COLONNE.Al).CellValue = Data

        End If

        'copio tutto dall'ultima riga compilata
        If Riga > 1 Then

            'la copia deve essere tale per cui il servizio copiato deve avere i riferimenti delle date
            gridBollette(Riga, E_COLONNE.Includi).CellValue = gridBollette(Riga - 1, E_COLONNE.Includi).CellValue

            ' Copies every column from Costo to Note from the row above, so costs, percentages,
            ' POD and Note repeat. Dal and Al come before Costo, so the dates just computed are
            ' kept.
            For indice As Integer = E_COLONNE.Costo To gridBollette.ColCount
                gridBollette(Riga, indice).CellValue = gridBollette(Riga - 1, indice).CellValue
                Riga_Colora(Riga, 0)
            Next

        End If

        ' Turns the POD cell into a dropdown limited to the building's PODs; the value copied from
        ' the row above stays in it.
        MettiPOD(Riga)

        gridBollette(Riga, 0).Borders().Left() = Strumenti.Griglia.bordoHeader

        gridBollette.CurrentCell.MoveTo(Riga, E_COLONNE.Includi)

        'sistemo le colonne
        SistemaLColonne()

        'sistemo le righe
        SistemaHTabella()

        gridBollette.EndUpdate()

        gridBollette.Refresh()

        ' The charts are drawn from Bollette before Registra2 runs, so they reflect the collection
        ' as it was; the later CalcolaCostoMedioAnnuo saves again and refreshes the labels.
        Grafico()

        'registra le modifiche
        Registra2(False)

        'in realtà dovrei salvare
        CalcolaCostoMedioAnnuo()


        'aggiorna grafici e righe selezionati
        AggiornaWizard()

    End Sub

    ''' <summary>
    ''' Makes one POD cell an exclusive combobox listing the result of getPods(True), so the user
    ''' picks from the list rather than typing free text.
    ''' </summary>
    Private Sub MettiPOD(riga As Integer)

        On Error Resume Next

        Dim pods As List(Of String) = clGlobal.impiantoSolareF.Condominio.getPods(True)

        Dim myList_pod As New System.Collections.Specialized.StringCollection()

        myList_pod.AddRange(pods.ToArray)

        With Me.gridBollette(riga, E_COLONNE.POD)
            .CellType() = GridCellTypeName.ComboBox
            .ExclusiveChoiceList() = True
            .DropDownStyle() = GridDropDownStyle.Exclusive
            .ChoiceList = myList_pod
        End With

    End Sub

    ''' <summary>
    ''' Riga_Aggiungi_Bulk inserts after the current row. Moving to the last row first makes a batch
    ''' of bulk inserts append at the end, in call order.
    ''' </summary>
    Public Sub VaiAUltimaRiga()
        On Error Resume Next
        gridBollette.CurrentCell.MoveTo(gridBollette.RowCount, E_COLONNE.Includi)
    End Sub

    ''' <summary>
    ''' Inserts one dated row after the current row and moves the current cell onto it, so
    ''' consecutive calls stack in call order. Other cells take the column defaults. It does not
    ''' save or redraw; a batch must finish with Riga_Aggiungi_Bulk_Concludi.
    ''' </summary>
    Public Sub Riga_Aggiungi_Bulk(dataDa As Date, dataAl As Date, Optional pod As String = "", Optional unita As String = "")

        On Error Resume Next

        Dim Riga As Integer
        gridBollette.BeginUpdate()
        'determino il punto di inserimento della riga
        'A PATTO CHE LE RIGHE SIANO ORDINATE DALLA PIU' VECCHIA ALLA MIGLIORE

        Riga = gridBollette.CurrentCell.RowIndex

        If Riga <= 0 Then Riga = Me.gridBollette.RowCount


        Riga += 1

        If Riga <= 0 Then Riga = 1

        'inserisco la riga

        gridBollette.Rows.InsertRange(Riga, 1)

        'che di default è inclusa
        gridBollette(Riga, E_COLONNE.Includi).CellValue = True

        'assegno le date
        gridBollette(Riga, E_COLONNE.Dal).CellValue = dataDa
        gridBollette(Riga, E_COLONNE.Al).CellValue = dataAl

        gridBollette(Riga, E_COLONNE.POD).CellValue = pod

        MettiPOD(Riga)

        gridBollette.CurrentCell.MoveTo(Riga, E_COLONNE.Includi)
        gridBollette.EndUpdate()

    End Sub

    ''' <summary>
    ''' Returns the day after the last row's Al, so it gives the next period only when rows are in
    ''' date order. With no rows, it returns the first day of the current month.
    ''' </summary>
    Public Function dammiUltimaData() As Date
        If Me.gridBollette.RowCount > 0 Then
            Return DateAdd(DateInterval.Day, 1, Me.gridBollette(Me.gridBollette.RowCount, E_COLONNE.Al).CellValue)
        Else
            Return New Date(Now.Year, Now.Month, 1)
        End If
    End Function

    ''' <summary>
    ''' Finishes a batch of bulk inserts. Registra2(True) here shows a message for each repeated
    ''' start date, and the view then scrolls to the last row.
    ''' </summary>
    Public Sub Riga_Aggiungi_Bulk_Concludi()

        On Error Resume Next

        'sistemo le colonne
        SistemaLColonne()

        'sistemo le righe
        SistemaHTabella()

        gridBollette.Refresh()

        Grafico()

        'registra le modifiche
        Registra2(True)

        CalcolaCostoMedioAnnuo()

        VaiAUltimaRiga()

        gridBollette.CurrentCell.ScrollInView()

    End Sub


    ''' <summary>
    ''' Asks for confirmation, removes every selected row range, then redraws and saves. Nothing
    ''' happens on an empty grid.
    ''' </summary>
    Public Sub Riga_Elimina()

        On Error Resume Next

        Dim Riga As Integer
        Dim daRiga As Integer
        Dim aRiga As Integer


        Dim msg As String

        If gridBollette.RowCount = 0 Then Exit Sub

        'determino il punto di inserimento della riga
        'A PATTO CHE LE RIGHE SIANO ORDINATE DALLA PIU' VECCHIA ALLA MIGLIORE

        Riga = gridBollette.CurrentCell.RowIndex

        If Riga <= 0 Then Riga = 1

        msg = "Rimuovo le bollette selezionate?"

        If MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Eliminazione") = MsgBoxResult.No Then Exit Sub

        ' The selected ranges are collected before any row is removed, so their indexes refer to
        ' the grid as it was when the user confirmed.
        Dim rl As GridRangeInfoList = New GridRangeInfoList()

        gridBollette.Selections.GetSelectedRanges(rl, True)

        gridBollette.BeginUpdate()

        ' The lowest range goes first, so the rows of the ranges above keep their indexes.
        For Each ri As GridRangeInfo In rl.Cast(Of GridRangeInfo)().OrderByDescending(Function(x) Math.Min(x.Top, x.Bottom))

            daRiga = Math.Min(ri.Top, ri.Bottom)
            aRiga = Math.Max(ri.Top, ri.Bottom)

            ' A range covering only row 0 means that no data row is selected. It sorts last in
            ' descending order, so any data ranges before it have already been removed when the
            ' message shows and the loop stops.
            If daRiga = 0 And aRiga = 0 Then
                MsgBox("Devi selezionare una o più righe", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
                Exit For
            End If

            ' Ranges that touch row 0 at either end, such as a whole-column selection that
            ' includes the header, are left untouched.
            If daRiga <> 0 And aRiga <> 0 Then
                gridBollette.Rows.RemoveRange(daRiga, aRiga)
            End If

        Next

        gridBollette.EndUpdate()

        gridBollette.Refresh()

        SistemaHTabella()

        Grafico()

        'registra le modifiche
        Registra2(False)

        CalcolaCostoMedioAnnuo()

    End Sub


    ''' <summary>
    ''' Requires a selected data row. Riga_Aggiungi inserts at the current row + 1 with continued
    ''' dates, and this loop then overwrites every column of that new row, dates included, so the
    ''' copy matches the source exactly.
    ''' </summary>
    Public Sub Riga_Duplica()

        Dim riga As Integer

        riga = gridBollette.CurrentCell.RowIndex

        If riga <= 0 Then
            MsgBox("Seleziona_una_riga_da_duplicar", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
            Exit Sub
        End If

        Riga_Aggiungi()

        ' Riga_Aggiungi moved the current cell to the new row, but riga still holds the source
        ' index, so riga + 1 is the inserted row.
        For indx As Integer = 1 To gridBollette.ColCount
            gridBollette(riga + 1, indx).CellValue = gridBollette(riga, indx).CellValue
        Next

        gridBollette.Refresh()

    End Sub


    ''' <summary>
    ''' Swaps the current row with the one above, and beeps on the first row. Bollette is not
    ''' updated here, and the next Registra2 reorders the rows by Dal regardless.
    ''' </summary>
    Public Sub Riga_SpostaSu()

        On Error Resume Next

        Dim curRiga As Integer

        If gridBollette.CurrentCell Is Nothing Then Exit Sub

        'determino la riga corrente
        curRiga = gridBollette.CurrentCell.RowIndex

        If curRiga <= 0 Then Exit Sub

        If curRiga > 1 Then

            'inserisco la riga

            gridBollette.Rows.MoveRange(curRiga, curRiga - 1)


        Else
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        End If

        gridBollette.Refresh()

    End Sub


    ''' <summary>
    ''' Swaps the current row with the one below. Like moving up, it leaves Bollette unchanged until
    ''' the next save.
    ''' </summary>
    Public Sub Riga_SpostaGiu()

        On Error Resume Next

        Dim curRiga As Integer

        If gridBollette.CurrentCell Is Nothing Then Exit Sub

        'determino il punto di inserimento della riga
        'A PATTO CHE LE RIGHE SIANO ORDINATE DALLA PIU' VECCHIA ALLA MIGLIORE

        curRiga = gridBollette.CurrentCell.RowIndex

        If curRiga <= 0 Then Exit Sub

        'inserisco la riga

        gridBollette.Rows.MoveRange(curRiga, curRiga + 1)

        gridBollette.Refresh()

    End Sub


    ''' <summary>
    ''' Paints the seven percentage cells of a row orange when their sum is more than 0.01 away from
    ''' 100, otherwise white. A somma of 0 means the value was not given, and the sum is read from
    ''' the cells. Example: 60 + 40 gives white; 60 + 30 gives 90 and orange.
    ''' </summary>
    Private Sub Riga_Colora(ByVal riga As Integer, ByVal somma As Double)

        On Error Resume Next

        Dim colore As Color

        Dim valore As Double

        colore = Color.White

        If somma = 0 Then
            valore += gridBollette(riga, E_COLONNE.H).CellValue
            valore += gridBollette(riga, E_COLONNE.C).CellValue
            valore += gridBollette(riga, E_COLONNE.W).CellValue
            valore += gridBollette(riga, E_COLONNE.V).CellValue
            valore += gridBollette(riga, E_COLONNE.L).CellValue
            valore += gridBollette(riga, E_COLONNE.T).CellValue
            valore += gridBollette(riga, E_COLONNE.Altro).CellValue
        Else
            valore = somma
        End If

        If Math.Abs(valore - 100) > 0.01 Then
            colore = Color.Orange
        End If

        gridBollette(riga, E_COLONNE.H).BackColor() = colore
        gridBollette(riga, E_COLONNE.C).BackColor() = colore
        gridBollette(riga, E_COLONNE.W).BackColor() = colore
        gridBollette(riga, E_COLONNE.V).BackColor() = colore
        gridBollette(riga, E_COLONNE.L).BackColor() = colore
        gridBollette(riga, E_COLONNE.T).BackColor() = colore
        gridBollette(riga, E_COLONNE.Altro).BackColor() = colore

    End Sub


    ''' <summary>
    ''' Rebuilds both charts from Bollette rather than from the grid, so edits show only after
    ''' Registra2 has run. Bills with no consumption or marked Esclusa are left out of both charts.
    ''' </summary>
    Private Sub Grafico()

        On Error Resume Next

        ChartBollette.SvuotaGrafico()
        ChartBolletteAnnuali.SvuotaGrafico()

        If Bollette Is Nothing Then Exit Sub

        'metto in ascissa il mese dell'arco temporale

        Dim Labels As List(Of String) = New List(Of String)


        Dim dizioDati As Dictionary(Of Integer, Double) = New Dictionary(Of Integer, Double)

        Dim c As String

        'inizializzo con 0
        Dim myDizionario As Dictionary(Of String, List(Of Double)) = New Dictionary(Of String, List(Of Double))

        ' The splitter gives 70% of its width to the first panel.
        SplitterGrafico.SplitterDistance = Me.SplitterGrafico.Width * 0.7


        myDizionario.Add("H", New List(Of Double))
        myDizionario.Add("C", New List(Of Double))
        myDizionario.Add("W", New List(Of Double))
        myDizionario.Add("V", New List(Of Double))
        myDizionario.Add("L", New List(Of Double))
        myDizionario.Add("T", New List(Of Double))
        myDizionario.Add("A", New List(Of Double))

        Dim Mese As Integer = 1

        'dizionario che contiene il consumo annuale per ogni anno

        For Each bolletta As clBolletta In Me.Bollette

            'bolletta priva di consumi o bolletta esclusa dal calcolo
            If bolletta.Consumo <= 0 Or bolletta.Esclusa Then Continue For

            '******************************************* grafico in base ai mesi

            c = Mese.ToString
            ' The labels are running counts 1, 2, 3 of the plotted bills, not calendar months.
            Mese += 1
            Labels.Add(c)

            ' Each bill's Consumo is split into seven series by its percentages. Example: 200 with
            ' PercRISC 60 and PercACS 40 adds 120 to H and 80 to W.
            Dim consH As Double = bolletta.Consumo * bolletta.PercRISC / 100
            Dim consC As Double = bolletta.Consumo * bolletta.PercRAFF / 100
            Dim consW As Double = bolletta.Consumo * bolletta.PercACS / 100
            Dim consV As Double = bolletta.Consumo * bolletta.PercVENT / 100
            Dim consL As Double = bolletta.Consumo * bolletta.PercILL / 100
            Dim consTR As Double = bolletta.Consumo * bolletta.PercTRA / 100
            Dim consA As Double = bolletta.Consumo * bolletta.PercALTRO / 100

            myDizionario("H").Add(consH)
            myDizionario("C").Add(consC)
            myDizionario("W").Add(consW)
            myDizionario("V").Add(consV)
            myDizionario("L").Add(consL)
            myDizionario("T").Add(consTR)
            myDizionario("A").Add(consA)

            '******************************************* grafico in base all'anno

            Dim yDa As Integer = bolletta.Dal.Year
            Dim yAl As Integer = bolletta.Al.Year

            ' The annual dictionary sums consumption per calendar year. A bill inside one year
            ' adds all of its consumption to that year.
            If Not dizioDati.ContainsKey(yDa) Then dizioDati.Add(yDa, 0)
            If yDa = yAl Then
                dizioDati(yDa) += bolletta.Consumo
            Else
                'Mi limito a ripartire i consumi tra il vecchio e il nuovo anno

                If Not dizioDati.ContainsKey(yAl) Then dizioDati.Add(yAl, 0)

                ' A bill spanning the year end is split by days. Example: 61 days, 30 of them from
                ' Dal to 31 December, sends 30/61 of the consumption to the first year and 31/61
                ' to the second.
                Dim diffAnni As Integer = Math.Abs(DateDiff(DateInterval.Day, bolletta.Dal, bolletta.Al))
                Dim diffAnno1 As Integer = Math.Abs(DateDiff(DateInterval.Day, bolletta.Dal, New Date(yDa, 12, 31)))

                dizioDati(yDa) += bolletta.Consumo * diffAnno1 / diffAnni
                dizioDati(yAl) += bolletta.Consumo * (1 - diffAnno1 / diffAnni)

            End If

        Next

        '0-1-2-3 - consumi unitari
        'H - riscaldamento
        'C - raffrescamento
        'W - acs
        'V - ventilazione
        'L - illuminazione
        'T - trasporto
        'A - altro


        ChartBollette.SetGrafico_Bollette("Bollette: consumi registrati [" & Bollette.UMConsumo & "]", "", Labels.ToArray, myDizionario, pDizioColori, Bollette.UMConsumo)
        ChartBollette.CaricaGrafico(False, "", 0)


        '******************************************* grafico annuale

        Dim listAnni As List(Of String) = New List(Of String)

        Dim listConsumi As List(Of Double) = New List(Of Double)

        Dim myDizionarioAnni As Dictionary(Of String, List(Of Double)) = New Dictionary(Of String, List(Of Double))

        'costruisco un grafico con tanti valori quanti sono gli anni

        Mese = 0

        ' Each year gets its own series as long as the number of years, holding its value at its
        ' own position and zero elsewhere. Example: with three years, the second year's series is
        ' 0, value, 0.
        For Each coppia As KeyValuePair(Of Integer, Double) In dizioDati

            myDizionarioAnni.Add(coppia.Key.ToString, New List(Of Double))
            listAnni.Add(coppia.Key.ToString)

            For index As Integer = 1 To Mese
                myDizionarioAnni(coppia.Key.ToString).Add(0)
            Next

            'questo è l'anno che sto trattando

            myDizionarioAnni(coppia.Key.ToString).Add(coppia.Value)

            Mese += 1

            For index As Integer = Mese To dizioDati.Count - 1
                myDizionarioAnni(coppia.Key.ToString).Add(0)
            Next


        Next


        ' The annual chart receives one series per year and no colour dictionary.
        ChartBolletteAnnuali.SetGrafico_Bollette_Annuali("Consumo annuale [" & Bollette.UMConsumo & "]", "", "", listAnni.ToArray, myDizionarioAnni, Nothing)
        ChartBolletteAnnuali.CaricaGrafico(False, "", 0)

    End Sub

    ''' <summary>
    ''' Shows or hides the second-band columns 6 and 7 (Costo2, Consumo2) from the first bill's flag
    ''' alone.
    ''' </summary>
    Private Sub Mostra_Bioraria()

        On Error Resume Next

        If Bollette Is Nothing OrElse Bollette.Count = 0 Then Exit Sub

        gridBollette.BeginUpdate()

        Dim hide As Boolean

        hide = Not Bollette.Item(0).FasciaBiOraria

        'nascondo le colonne dei consumi secondari
        gridBollette.HideCols(6) = hide
        gridBollette.HideCols(7) = hide

        gridBollette.EndUpdate()

        gridBollette.Refresh()

    End Sub

    'viene richiamata all'inizio all'inizio, alla pressione di tutti i bottoni
    Private Sub Mostra()

        ' Called at load. It writes every bill into the grid, turns POD cells into dropdowns,
        ' greys excluded rows, colours the percentages, then sizes the columns and refreshes the
        ' totals.
        On Error Resume Next

        Dim AnnoCorrente, AnnoPrec As Integer

        ' Reset here, then set in the loop to each bill's flag, so it ends holding the last bill's
        ' value.
        FasciaBiOraria = False

        If Not Bollette Is Nothing Then

            Dim pods As List(Of String) = clGlobal.impiantoSolareF.Condominio.getPods(True)
            Dim unita As List(Of String) = clGlobal.impiantoSolareF.Condominio.getNomiAppartamenti()

            Dim myList_pod As New System.Collections.Specialized.StringCollection()
            Dim myList_unita As New System.Collections.Specialized.StringCollection()

            myList_pod.AddRange(pods.ToArray)
            myList_unita.AddRange(unita.ToArray)

            gridBollette.BeginUpdate()

            'assegnazione delle date

            gridBollette.RowCount() = Bollette.Count

            If Bollette.Count > 0 Then
                AnnoCorrente = Math.Max(Bollette.Item(0).Dal.Year, Bollette.Item(0).Al.Year)
            End If

            For indice As Integer = 0 To Bollette.Count - 1

                FasciaBiOraria = Bollette.Item(indice).FasciaBiOraria

                AnnoCorrente = Math.Max(Bollette.Item(indice).Dal.Year, Bollette.Item(indice).Al.Year)

                ' AnnoPrec starts at 0, so the first row always differs. The indice > 0 guard
                ' keeps a separator off the first row.
                If Not AnnoCorrente = AnnoPrec Then

                    'da mettere ai bordi solo per il caso in cui c'è più di un anno
                    If indice > 0 Then
                        ' RowStyles(indice) is the grid row of the previous bill, since bill
                        ' indice sits on row indice + 1, so the separator goes on the bottom of
                        ' the previous row. MettiRighe resets these borders after the loop.
                        gridBollette.RowStyles(indice).Borders().Bottom() = rigaAnno
                    End If

                End If

                ' The checkbox shows the inverse of Esclusa, and Registra2 maps it back the same
                ' way.
                gridBollette(indice + 1, E_COLONNE.Includi).CellValue = Not Bollette.Item(indice).Esclusa
                gridBollette(indice + 1, E_COLONNE.Dal).CellValue = Bollette.Item(indice).Dal
                gridBollette(indice + 1, E_COLONNE.Al).CellValue = Bollette.Item(indice).Al

                gridBollette(indice + 1, E_COLONNE.Costo).CellValue = Bollette.Item(indice).Costo1
                gridBollette(indice + 1, E_COLONNE.Consumo).CellValue = Bollette.Item(indice).Consumo1
                gridBollette(indice + 1, E_COLONNE.Costo2).CellValue = Bollette.Item(indice).Costo2
                gridBollette(indice + 1, E_COLONNE.Consumo2).CellValue = Bollette.Item(indice).Consumo2
                If Bollette.Item(indice).Consumo > 0 Then
                    ' Unitario is total cost over total consumption across both bands. Example:
                    ' costs 50 and 30 with consumptions 100 and 60 give 80 / 160 = 0.5.
                    gridBollette(indice + 1, E_COLONNE.Unitario).CellValue = (Bollette.Item(indice).Costo + Bollette.Item(indice).Costo2) / (Bollette.Item(indice).Consumo + Bollette.Item(indice).Consumo2)
                End If

                gridBollette(indice + 1, E_COLONNE.H).CellValue = Bollette.Item(indice).PercRISC
                gridBollette(indice + 1, E_COLONNE.W).CellValue = Bollette.Item(indice).PercACS
                gridBollette(indice + 1, E_COLONNE.C).CellValue = Bollette.Item(indice).PercRAFF
                gridBollette(indice + 1, E_COLONNE.V).CellValue = Bollette.Item(indice).PercVENT
                gridBollette(indice + 1, E_COLONNE.L).CellValue = Bollette.Item(indice).PercILL
                gridBollette(indice + 1, E_COLONNE.T).CellValue = Bollette.Item(indice).PercTRA
                gridBollette(indice + 1, E_COLONNE.Altro).CellValue = Bollette.Item(indice).PercALTRO
                gridBollette(indice + 1, E_COLONNE.POD).CellValue = Bollette.Item(indice).POD

                ' The same dropdown setup as MettiPOD, but the POD list is built once and shared
                ' by every row.
                gridBollette(indice + 1, E_COLONNE.POD).CellType() = GridCellTypeName.ComboBox
                gridBollette(indice + 1, E_COLONNE.POD).ExclusiveChoiceList() = True
                gridBollette(indice + 1, E_COLONNE.POD).DropDownStyle() = GridDropDownStyle.Exclusive
                gridBollette(indice + 1, E_COLONNE.POD).ChoiceList() = myList_pod

                gridBollette(indice + 1, E_COLONNE.Note).CellValue = Bollette.Item(indice).Note

                If Bollette.Item(indice).Esclusa Then
                    gridBollette.RowStyles(indice + 1).TextColor = Color.Gray
                Else
                    gridBollette.RowStyles(indice + 1).TextColor() = Color.Black
                End If

                Riga_Colora(indice + 1, 0)

                AnnoPrec = Math.Max(Bollette.Item(indice).Dal.Year, Bollette.Item(indice).Al.Year)


                'mi serve per inizializzare gi oggetti che servono a visualizzare il grafico

                'devo selezionare SOLO IL TAG
                btnBioraria.Tag = "A"
                ' With Tag set to "A", btnBioraria_CheckedChanged returns early, so this only
                ' mirrors the bill's flag on the button without writing it to every bill. The Tag
                ' is cleared so user clicks work again.
                btnBioraria.Checked = Bollette.Item(indice).FasciaBiOraria
                btnBioraria.Tag = ""

            Next

            'colora tutte le righe presenti sulla griglia
            MettiRighe()

            ' Runs after the loop so the second-band columns follow the first bill's flag.
            Mostra_Bioraria()

        End If

        'sistemo le colonne
        SistemaLColonne()

        'sistemo le righe
        SistemaHTabella()

        gridBollette.EndUpdate()

        gridBollette.Refresh()

        ' CalcolaCostoMedioAnnuo calls Registra2, which rebuilds Bollette from the grid just
        ' loaded: bills come back ordered by Dal, and rows without a numeric consumption are
        ' dropped.
        CalcolaCostoMedioAnnuo()

    End Sub

    ''' <summary>
    ''' Recomputes the year separators from the grid contents: it clears every row's borders, then
    ''' draws rigaAnno above each row whose year differs from the previous row's.
    ''' </summary>
    Private Sub MettiRighe()

        On Error Resume Next

        gridBollette.BeginUpdate()

        Dim AnnoCorrente As Integer
        Dim AnnoPrec As Integer

        Dim da, A As DateTime

        'colora tutte le righe presenti sulla griglia
        For indice As Integer = 1 To gridBollette.RowCount

            'resetto tutti i bordi

            gridBollette.RowStyles(indice).Borders().ResetAll()

            ' A cell that is not a date keeps the date from the previous row, so a blank row
            ' inherits the year above it.
            If IsDate(gridBollette(indice, E_COLONNE.Dal).CellValue()) Then
                da = gridBollette(indice, E_COLONNE.Dal).CellValue()
            End If

            If IsDate(gridBollette(indice, E_COLONNE.Al).CellValue()) Then
                A = gridBollette(indice, E_COLONNE.Al).CellValue()
            End If

            ' A row's year is the later of its two years, so a bill crossing the year end is
            ' grouped with the new year.
            AnnoCorrente = Math.Max(da.Year, A.Year)

            If Not AnnoCorrente = AnnoPrec Then

                'da mettere ai bordi solo per il caso in cui c'è più di un anno
                If indice > 0 AndAlso Not AnnoPrec = Nothing Then
                    ' AnnoPrec is 0 on the first row, so no separator is drawn above it.
                    gridBollette.RowStyles(indice).Borders().Top() = rigaAnno
                End If

            End If

            'bordo verticale

            gridBollette(indice, 0).Borders().Left() = Strumenti.Griglia.bordoHeader

            AnnoPrec = AnnoCorrente

        Next


        gridBollette.EndUpdate()

    End Sub

    ''' <summary>
    ''' Reapplies grey or black text from each bill's Esclusa flag, assuming bill i still sits on
    ''' row i + 1.
    ''' </summary>
    Public Sub Ingrigisci()

        On Error Resume Next

        gridBollette.BeginUpdate()

        For indice As Integer = 0 To Bollette.Count - 1

            If Bollette.Item(indice).Esclusa Then
                gridBollette.RowStyles(indice + 1).TextColor = Color.Gray
            Else
                gridBollette.RowStyles(indice + 1).TextColor() = Color.Black
            End If


        Next

        gridBollette.EndUpdate()
        gridBollette.Refresh()

    End Sub

    ''' <summary>
    ''' Sets fixed pixel widths and gives the Note column whatever width is left. It also rewrites
    ''' the consumption and unit-cost headers from UMConsumo and the band setting.
    ''' </summary>
    Public Sub SistemaLColonne()

        On Error Resume Next

        'sistema colonne larghe in pixel

        Mostra_Bioraria()

        gridBollette.ColWidths(0) = 30
        gridBollette.ColWidths(E_COLONNE.Includi) = 30
        gridBollette.ColWidths(E_COLONNE.Dal) = 100
        gridBollette.ColWidths(E_COLONNE.Al) = 100
        gridBollette.ColWidths(E_COLONNE.Costo) = 110
        gridBollette.ColWidths(E_COLONNE.Consumo) = 140
        gridBollette.ColWidths(E_COLONNE.Costo2) = 110
        gridBollette.ColWidths(E_COLONNE.Consumo2) = 140
        gridBollette.ColWidths(E_COLONNE.Unitario) = 70
        gridBollette.ColWidths(E_COLONNE.H) = 40
        gridBollette.ColWidths(E_COLONNE.W) = 40
        gridBollette.ColWidths(E_COLONNE.C) = 40
        gridBollette.ColWidths(E_COLONNE.V) = 40
        gridBollette.ColWidths(E_COLONNE.L) = 40
        gridBollette.ColWidths(E_COLONNE.T) = 40
        gridBollette.ColWidths(E_COLONNE.Altro) = 60
        gridBollette.ColWidths(E_COLONNE.POD) = 100

        gridBollette.HideCols(E_COLONNE.H) = False
        gridBollette.HideCols(E_COLONNE.C) = False
        gridBollette.HideCols(E_COLONNE.W) = False
        ' V and T are hidden on every call, while Costo2 and Consumo2 visibility comes from
        ' Mostra_Bioraria above.
        gridBollette.HideCols(E_COLONNE.V) = True
        gridBollette.HideCols(E_COLONNE.L) = False
        gridBollette.HideCols(E_COLONNE.T) = True

        'quanto resta lo assegno alla colonna libera
        Dim WidthNote As Integer = Me.gridBollette.Width - 8 - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth

        ' Example: a grid 1200 wide with a 17 px scroll bar leaves 1175. One band with POD shown
        ' uses 900 for the visible columns, so Note gets 275; anything below 100 is raised to 100.
        For ii As Integer = 0 To gridBollette.ColCount - 1
            If Not gridBollette.GetColHidden(ii) Then
                WidthNote = WidthNote - gridBollette.ColWidths(ii)
            End If
        Next

        If WidthNote < 100 Then WidthNote = 100

        gridBollette.ColWidths(E_COLONNE.Note) = WidthNote

        If Not Bollette Is Nothing Then
            'riscrivo le colonne sulla base della bioraria o monoraria
            Dim testoCOMBUSTIBILE As String
            testoCOMBUSTIBILE = "Consumo"

            testoCOMBUSTIBILE = testoCOMBUSTIBILE.Replace("[", "")
            testoCOMBUSTIBILE = testoCOMBUSTIBILE.Replace("]", "")

            If FasciaBiOraria Then
                ' Doubled brackets collapse, so a unit that already carries its own brackets still
                ' shows a single pair in the header.
                gridBollette(0, E_COLONNE.Consumo).Text = String.Format("{0} f1 [{1}]", testoCOMBUSTIBILE, Bollette.UMConsumo).Replace("]]", "]")
                gridBollette(0, E_COLONNE.Consumo2).Text = String.Format("{0} f2 [{1}]", testoCOMBUSTIBILE, Bollette.UMConsumo).Replace("]]", "]")
            Else
                gridBollette(0, E_COLONNE.Consumo).Text = String.Format("{0} [{1}]", testoCOMBUSTIBILE, Bollette.UMConsumo).Replace("]]", "]")
            End If

            gridBollette(0, E_COLONNE.Unitario).Text = "[€/" & Bollette.UMConsumo & "]"

            gridBollette(0, E_COLONNE.Consumo).Text = gridBollette(0, E_COLONNE.Consumo).Text.Replace("[[", "[")
            gridBollette(0, E_COLONNE.Consumo2).Text = gridBollette(0, E_COLONNE.Consumo2).Text.Replace("[[", "[")
            gridBollette(0, E_COLONNE.Unitario).Text = gridBollette(0, E_COLONNE.Unitario).Text.Replace("[[", "[")

        End If

    End Sub

    Public Sub SistemaHTabella()

        On Error Resume Next

    End Sub

    Public Sub AggiornaGrafici()

        On Error Resume Next

        Grafico()

        ChartBollette.CaricaGrafico(False, "", 0)
        ChartBolletteAnnuali.CaricaGrafico(False, "", 0)

    End Sub

    ''' <summary>
    ''' Clears Bollette and rebuilds it from the grid. It returns False only when Bollette is
    ''' Nothing. A non-condominium building is saved in one unfiltered pass; a condominium is saved
    ''' once per POD.
    ''' </summary>
    Private Function Registra2(checkDateUguali As Boolean) As Boolean

        On Error Resume Next

        Dim indice As Integer

        If Bollette Is Nothing Then Return False

        Bollette.Clear()

        Dim registraParziale As Boolean = Not clGlobal.impiantoSolareF.TipoEdificio = clWizardPhv.ETIPOEDIFICIO.Condominio

        If registraParziale Then

            registra2PerPODUnita(checkDateUguali, "")

            Return True

        End If

        Dim pods As List(Of String) = clGlobal.impiantoSolareF.Condominio.getPods(True)

        ' With no PODs, one empty entry remains, so a single unfiltered pass saves every row and
        ' blank POD cells stay blank.
        If pods.Count = 0 Then pods.Add(String.Empty)

        For indice = 1 To gridBollette.RowCount

            ' Blank POD cells are filled with the first POD, a change the user sees. A row whose
            ' POD text matches none of the listed PODs matches no pass and is not saved.
            If gridBollette(indice, E_COLONNE.POD).Text = "" Then gridBollette(indice, E_COLONNE.POD).Text = pods(0)

        Next


        For Each pod As String In pods

            registra2PerPODUnita(checkDateUguali, pod)

        Next

        Return True

    End Function

    ''' <summary>
    ''' Registra le bollette a seconda del POD. Se il POD è vuoto significa che è riferita al condominio
    ''' </summary>
    ''' <param name="PODOUnita"></param>
    ''' <remarks></remarks>
    Private Sub registra2PerPODUnita(checkDateUguali As Boolean, PODOUnita As String)

        ' Appends the grid rows that match PODOUnita to Bollette, ordered by Dal. An empty
        ' PODOUnita takes every row. Rows with empty or non-numeric consumption are skipped.
        On Error Resume Next

        Dim indice As Integer
        Dim data As Date

        'array di ordinamento
        Dim ordi As New SortedList(Of Date, Integer)

        ' The first pass maps each start date to the first row that has it.
        For indice = 1 To gridBollette.RowCount

            'se la bolletta non ha consumi non la registro (non la conto)
            If gridBollette(indice, E_COLONNE.Consumo).Text = "" OrElse Not IsNumeric(gridBollette(indice, E_COLONNE.Consumo).CellValue()) Then
                Continue For
            End If

            'Se mi sono passato anche il distinct su POD
            If PODOUnita <> "" Then
                If gridBollette(indice, E_COLONNE.POD).Text = "" Then Continue For
                If gridBollette(indice, E_COLONNE.POD).Text <> PODOUnita Then Continue For
            End If

            data = gridBollette(indice, E_COLONNE.Dal).CellValue

            ' When two rows share a start date, only the first is kept and the later one is
            ' dropped. checkDateUguali decides whether a message is shown for each repeat.
            If ordi.ContainsKey(data) Then
                'qui c'è già una data inserita
                If checkDateUguali Then
                    MsgBox(String.Format("{0}: hai inserito più di una bolletta per il periodo {1}." + vbCrLf + "Se possiedi bollette diverse per servizio, inserisci il valore totale e utilizza la ripartizione in percentuale.", Bollette.NomeCombustibile, data.ToShortDateString), MsgBoxStyle.Information, My.Resources.ATTENZIONE)
                End If
            Else
                ordi.Add(data, indice)
            End If

        Next

        Dim coppia As KeyValuePair(Of Date, Integer)

        'ordino per data ascendente
        For Each coppia In ordi

            ' The SortedList enumerates dates in ascending order, so bills are appended oldest
            ' first within this POD.
            indice = coppia.Value

            'se la bolletta non ha consumi non la registro (non la conto)
            If gridBollette(indice, E_COLONNE.Consumo).Text = "" OrElse Not IsNumeric(gridBollette(indice, E_COLONNE.Consumo).CellValue()) Then
                Continue For
            End If

            Dim bollettaNuova As Archivi.DIAGNOSI.clBolletta

            bollettaNuova = New Archivi.DIAGNOSI.clBolletta()

            ' An unticked Includi becomes Esclusa = True; the excluded bill is still saved.
            bollettaNuova.Esclusa = (gridBollette(indice, E_COLONNE.Includi).CellValue() = False)

            bollettaNuova.Dal = gridBollette(indice, E_COLONNE.Dal).CellValue()
            bollettaNuova.Al = gridBollette(indice, E_COLONNE.Al).CellValue()

            bollettaNuova.Costo1 = gridBollette(indice, E_COLONNE.Costo).CellValue()
            bollettaNuova.Consumo1 = gridBollette(indice, E_COLONNE.Consumo).CellValue()
            bollettaNuova.Costo2 = gridBollette(indice, E_COLONNE.Costo2).CellValue()
            bollettaNuova.Consumo2 = gridBollette(indice, E_COLONNE.Consumo2).CellValue()

            bollettaNuova.CostoUnitario = gridBollette(indice, E_COLONNE.Unitario).CellValue()

            bollettaNuova.PercRISC = gridBollette(indice, E_COLONNE.H).CellValue()
            bollettaNuova.PercACS = gridBollette(indice, E_COLONNE.W).CellValue()
            bollettaNuova.PercRAFF = gridBollette(indice, E_COLONNE.C).CellValue()
            bollettaNuova.PercVENT = gridBollette(indice, E_COLONNE.V).CellValue()
            bollettaNuova.PercILL = gridBollette(indice, E_COLONNE.L).CellValue()
            bollettaNuova.PercTRA = gridBollette(indice, E_COLONNE.T).CellValue()
            bollettaNuova.PercALTRO = gridBollette(indice, E_COLONNE.Altro).CellValue()
            bollettaNuova.POD = gridBollette(indice, E_COLONNE.POD).CellValue()

            bollettaNuova.Note = gridBollette(indice, E_COLONNE.Note).Text()

            'valorizzo il numero di fascie
            bollettaNuova.FasciaBiOraria = FasciaBiOraria

            Bollette.Add(bollettaNuova)

        Next

    End Sub

    ''' <summary>
    ''' Public save that warns about repeated start dates; it returns Registra2's result.
    ''' </summary>
    Public Function Registra() As Boolean

        On Error Resume Next

        If Not Registra2(True) Then Return False

        Return True

    End Function


    ''' <summary>
    ''' Saves the grid, then shows one label per year with that year's consumption and unit, for up
    ''' to five years. It refreshes numeroBollette and Costo and raises Aggiorna.
    ''' </summary>
    Private Sub CalcolaCostoMedioAnnuo()

        On Error Resume Next

        Registra2(False)

        Dim cadenza As String

        lblCosto1.Visible = False
        lblCosto2.Visible = False
        lblCosto3.Visible = False
        lblCosto4.Visible = False
        lblCosto5.Visible = False

        If Not Bollette Is Nothing Then

            ' Example of the resulting text: the year, the total with two decimals, the unit, then
            ' a semicolon.
            cadenza = "{0}: {1} {2}; "

            Dim anni As List(Of Integer) = Bollette.Anni(False)

            ' Only the first five years get a label; any later year is not shown.
            For indice As Integer = 0 To anni.Count - 1

                Select Case indice

                    Case 0
                        lblCosto1.Text() = String.Format(cadenza, anni(indice).ToString, Bollette.Consumo(anni(indice), True).ToString("N2"), Bollette.UMConsumo)
                        lblCosto1.Visible = True
                        ' The year is stored in Tag for lblCosto1_LinkClicked.
                        lblCosto1.Tag = anni(indice)

                    Case 1
                        lblCosto2.Text() = String.Format(cadenza, anni(indice).ToString, Bollette.Consumo(anni(indice), True).ToString("N2"), Bollette.UMConsumo)
                        lblCosto2.Visible = True
                        lblCosto2.Tag = anni(indice)

                    Case 2
                        lblCosto3.Text() = String.Format(cadenza, anni(indice).ToString, Bollette.Consumo(anni(indice), True).ToString("N2"), Bollette.UMConsumo)
                        lblCosto3.Visible = True
                        lblCosto3.Tag = anni(indice)

                    Case 3
                        lblCosto4.Text() = String.Format(cadenza, anni(indice).ToString, Bollette.Consumo(anni(indice), True).ToString("N2"), Bollette.UMConsumo)
                        lblCosto4.Visible = True
                        lblCosto4.Tag = anni(indice)

                    Case 4
                        lblCosto5.Text() = String.Format(cadenza, anni(indice).ToString, Bollette.Consumo(anni(indice), True).ToString("N2"), Bollette.UMConsumo)
                        lblCosto5.Visible = True
                        lblCosto5.Tag = anni(indice)

                End Select

            Next

            numeroBollette = Bollette.Count
            Costo = Bollette.Costo(0, True)

        End If

        RaiseEvent Aggiorna(Me, New System.EventArgs())

    End Sub


    ''' <summary>
    ''' Empties both the grid and the collection, without confirmation and without raising any
    ''' event.
    ''' </summary>
    Public Sub Nuovo()

        On Error Resume Next

        Me.gridBollette.RowCount() = 0

        Bollette.Clear()

    End Sub

    ''' <summary>
    ''' Saves, fills the diagnosi_bollette template in the hidden TextControl1 and writes the result
    ''' into FolderTemp. It returns the file path, and opens the file and adds a footer when
    ''' aprisubito is True.
    ''' </summary>
    Public Function Stampa(Optional aprisubito As Boolean = True) As String

        On Error Resume Next

        Dim MyPath, nomeFile As String
        Dim myFieldPosition As Integer

        'salvo la bolletta
        Registra()

        Dim settings As New TXTextControl.LoadSettings()
        settings.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)

        On Error Resume Next

        MyPath = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "diagnosi_bollette.doc")

        TextControl1.Text() = ""

        ' The control is placed past this control's right edge while it is visible for loading.
        TextControl1.Left = Me.Width + 20
        TextControl1.Visible() = True

        If TextControl1.Selection Is Nothing Then
            TextControl1.Selection = New TXTextControl.Selection(0, 0)
        End If


        ' Only fields at or after this start position, which is where the template is loaded, are
        ' processed.
        myFieldPosition = TextControl1.Selection.Start

        ' The template name ends in .doc, so the internal-format branch is the one taken.
        If MyPath.ToLower.EndsWith(".docx") Then
            TextControl1.Selection.Load(MyPath, TXTextControl.StreamType.WordprocessingML, settings)
        Else
            TextControl1.Selection.Load(MyPath, TXTextControl.StreamType.InternalUnicodeFormat, settings)
        End If

        For Each tf As TXTextControl.ApplicationField In TextControl1.ApplicationFields

            If tf.Start < myFieldPosition Then Continue For


            ' Only fields whose first parameter is COMBUSTIBILE are replaced; every other field is
            ' left as loaded.
            Dim tipo As String = tf.Parameters(0).ToUpper()

            Select Case tipo


                Case "COMBUSTIBILE"
                    'ricerca dell'inizio del campo
                    TextControl1.Selection.Start() = tf.Start


                    'sostituzione del campo con il testo effettivo
                    Bollette.SostituisciCampi_Stampa(Me.TextControl1)


            End Select


        Next

        If aprisubito Then
            StampaGenerica.AggiungiPieDiPagina(TextControl1, False)
        End If

        nomeFile = Path.Combine(FolderTemp, "diagnosi_bollette.doc")

        ' Any earlier output is deleted, so each print overwrites the same file name in
        ' FolderTemp.
        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        Strumenti.GestoreTxtControl.SalvaFile(TextControl1, nomeFile)

        If aprisubito Then StampaGenerica.ApriFile(nomeFile)

        TextControl1.Visible() = False


        Return nomeFile

    End Function


    ''' <summary>
    ''' True when the grid has rows and there is a selection, or the current cell sits on a data
    ''' row.
    ''' </summary>
    Public Function CanDelete() As Boolean

        On Error Resume Next

        If Me.gridBollette.RowCount = 0 Then Return False

        If gridBollette.Selections.Count() > 0 Then Return True
        If gridBollette.CurrentCell.RowIndex > 0 AndAlso gridBollette.CurrentCell.RowIndex <= gridBollette.RowCount() Then Return True

        Return False

    End Function

#End Region

#Region "Init"

    ''' <summary>
    ''' initForm needs the designer's controls, so it must run after InitializeComponent.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        initForm()

    End Sub

#End Region

#Region "Griglia"

    ''' <summary>
    ''' Toggles Includi itself and cancels the grid's own toggle. It then gives every other row with
    ''' the same Dal year the same state, so one click includes or excludes a whole year, and
    ''' finally saves and redraws.
    ''' </summary>
    Private Sub gridBollette_CheckBoxClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridBollette.CheckBoxClick

        On Error Resume Next

        Dim grid As GridControl
        Dim valInit As Boolean
        Dim riga As Integer

        grid = CType(sender, GridControl)

        If e.ColIndex = E_COLONNE.Includi Then

            ' The value is flipped here, and e.Cancel at the end stops the grid from flipping it
            ' back.
            If CBool(grid(e.RowIndex, e.ColIndex).CellValue()) Then
                grid(e.RowIndex, e.ColIndex).CellValue() = False
            Else
                grid(e.RowIndex, e.ColIndex).CellValue() = True
            End If

            'anno di inizio
            riga = CDate(grid(e.RowIndex, E_COLONNE.Dal).CellValue).Year

            ' riga holds the Dal year of the clicked row, not a row index.
            grid.BeginUpdate()

            valInit = CBool(grid(e.RowIndex, e.ColIndex).CellValue())

            If valInit Then
                gridBollette.RowStyles(e.RowIndex).TextColor = Color.Black
            Else
                gridBollette.RowStyles(e.RowIndex).TextColor = Color.Gray
            End If

            ' Example: unticking a row whose Dal is in year Y unticks and greys every row whose
            ' Dal is in year Y.
            For indice As Integer = 1 To grid.RowCount

                If indice = e.RowIndex Then Continue For

                If CDate(grid(indice, E_COLONNE.Dal).CellValue).Year() = riga Then


                    If valInit Then
                        gridBollette.RowStyles(indice).TextColor = Color.Black
                    Else
                        gridBollette.RowStyles(indice).TextColor = Color.Gray
                    End If

                    grid(indice, E_COLONNE.Includi).CellValue() = valInit

                End If

            Next

            grid.EndUpdate()

            grid.Refresh()


            Registra2(False)

            Grafico()
            CalcolaCostoMedioAnnuo()

            e.Cancel = True

        End If

    End Sub

    ''' <summary>
    ''' Toggles the inclusion of every bill whose Dal falls in the year held in the label's Tag,
    ''' then saves and redraws.
    ''' </summary>
    Private Sub lblCosto1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCosto1.LinkClicked, lblCosto2.LinkClicked, lblCosto3.LinkClicked, lblCosto4.LinkClicked, lblCosto5.LinkClicked

        On Error Resume Next

        'evidenzio o decolloro le bollette di quel particolare anno
        'clickato col mouse

        'il tag contiene l'anno
        Dim Anno As Integer
        Dim numeroColorate As Integer
        Dim numeroNoncolorate As Integer
        Dim colora As Boolean
        Dim AnnoCorrente As Integer

        Anno = CType(sender, Object).tag


        'controllo quante bollette sono colorate. Se almeno la metà è colorata non lo colora
        For indice As Integer = 1 To gridBollette.RowCount

            AnnoCorrente = CDate(gridBollette(indice, E_COLONNE.Dal).CellValue).Year

            'sto trattando lo stesso anno
            If Anno = AnnoCorrente Then
                If CBool(gridBollette(indice, E_COLONNE.Includi).CellValue()) Then
                    numeroColorate += 1
                Else
                    numeroNoncolorate += 1
                End If
            End If

        Next

        gridBollette.BeginUpdate()

        ' When more rows are included than excluded, the whole year is excluded; otherwise it is
        ' included. Example: 7 included and 5 excluded excludes all; 6 and 6 includes all.
        If numeroColorate > numeroNoncolorate Then
            colora = False
        Else
            colora = True
        End If

        For indice As Integer = 1 To gridBollette.RowCount

            AnnoCorrente = CDate(gridBollette(indice, E_COLONNE.Dal).CellValue).Year

            'sto trattando lo stesso anno
            If Anno = AnnoCorrente Then

                gridBollette(indice, E_COLONNE.Includi).CellValue() = colora

                If colora Then
                    gridBollette.RowStyles(indice).TextColor = Color.Black
                Else
                    gridBollette.RowStyles(indice).TextColor = Color.Gray
                End If

            End If

        Next

        gridBollette.EndUpdate()

        gridBollette.Refresh()

        Registra2(False)

        Grafico()
        CalcolaCostoMedioAnnuo()

    End Sub

    ''' <summary>
    ''' The Delete key deletes the selected rows (after confirmation) instead of clearing the cell.
    ''' </summary>
    Private Sub gridBollette_CurrentCellKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridBollette.CurrentCellKeyDown


        If e.KeyCode = Keys.Delete Then


            Riga_Elimina()

            e.Handled = True

        End If

    End Sub

#Region "Conversione in carichi"

    ''' <summary>
    ''' Converts, then shows the toolbar again, even though Convertire hides it when it opens the
    ''' year panel.
    ''' </summary>
    Private Sub btnConverti_Click(sender As Object, e As System.EventArgs) Handles btnConverti.Click

        Convertire()

        Me.ToolStripBolletta.Visible = True

    End Sub


    ''' <summary>
    ''' Works in two steps: the first call lists the years and shows the year panel; a call while
    ''' that panel is visible runs the conversion through btnConvertiInCarico.
    ''' </summary>
    Public Sub Convertire()

        On Error Resume Next

        If PanelAnno.Visible Then

            btnConvertiInCarico.PerformClick()

        Else

            ' The year list is rebuilt each time the panel opens, so it follows the current bills.
            CalcolaRicavaAnni()

            Me.PanelAnno.BringToFront()
            Me.PanelAnno.Visible() = True

            Me.PanelGridBollette.Visible = False

            Me.ToolStripBolletta.Visible = False


        End If

    End Sub

    ''' <summary>
    ''' Needs a selected year. Otherwise it only shows a message and does not raise
    ''' ConversioneFinita.
    ''' </summary>
    Private Sub btnConvertiInCarico_Click(sender As Object, e As EventArgs) Handles btnConvertiInCarico.Click

        ' -----------------------------------------------------------------------------
        '
        ' Scopo: crea il carico
        '
        ' -----------------------------------------------------------------------------

        On Error Resume Next

        If Me.cmbAnno.SelectedIndex >= 0 Then
            ' The combo text is converted to the Integer year parameter.
            CalcolaCarichiMensili(Me.cmbAnno.Text)
            RaiseEvent ConversioneFinita(sender, e)
        Else
            MsgBox("Seleziona un anno", MsgBoxStyle.Information, My.Resources.ATTENZIONE)

            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Hides the year panel. Convertire hid the grid panel, and AggiornaWizard shows it again when
    ''' the grid has rows.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As System.EventArgs) Handles btnAnnulla.Click

        Me.PanelAnno.Visible() = False

        Me.ToolStripBolletta.Visible() = True

        AggiornaWizard()

        RaiseEvent Annullato(Me, e)

    End Sub


#End Region


    ''' <summary>
    ''' Writes the toggle to every bill. It is ignored while the toolbar is hidden, while pEsci is
    ''' True, and while Mostra has set Tag to "A".
    ''' </summary>
    Private Sub btnBioraria_CheckedChanged(sender As Object, e As System.EventArgs) Handles btnBioraria.CheckedChanged

        On Error Resume Next

        If Not Me.ToolStripBolletta.Visible() Then Exit Sub

        If pEsci OrElse btnBioraria.Tag = "A" Then Exit Sub

        ' The grid is not refreshed here; the value also reaches later saves through
        ' FasciaBiOraria.
        For indice As Integer = 0 To Bollette.Count - 1
            Bollette.Item(indice).FasciaBiOraria = btnBioraria.Checked
        Next

        FasciaBiOraria = btnBioraria.Checked

    End Sub


    ''' <summary>
    ''' Asks for a start date, a cadence and a count, appends that many consecutive periods, saves,
    ''' and reloads the grid from the rebuilt Bollette.
    ''' </summary>
    Private Sub btnNuoveBollette_Click(sender As System.Object, e As System.EventArgs) Handles btnNuoveBollette.Click

        Dim DataDa As Date
        Dim DataA As Date
        Dim c As Integer

        RaiseEvent NuoveBollette(Me, New System.EventArgs())
        Dim periodo As DateInterval

        On Error Resume Next

        Using frm As frmDiagnosi_Bollette = New frmDiagnosi_Bollette()

            frm.DataPartenza() = dammiUltimaData()
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                DataDa = frm.DataPartenza
                Dim IncDate As Integer = 1


                Dim assegnazioneAUnita As Boolean = clGlobal.impiantoSolareF.TipoEdificio = clWizardPhv.ETIPOEDIFICIO.Condominio

                ' Monthly, two-monthly and quarterly are steps of 1, 2 and 3 months; annual is a
                ' step of 1 year.
                Select Case frm.Cadenza
                    Case frmDiagnosi_Bollette.E_CADENZA.Mensile
                        periodo = DateInterval.Month
                    Case frmDiagnosi_Bollette.E_CADENZA.BimensilBimetrale
                        periodo = DateInterval.Month
                        IncDate = 2
                    Case frmDiagnosi_Bollette.E_CADENZA.Trimestrale
                        periodo = DateInterval.Month
                        IncDate = 3
                    Case frmDiagnosi_Bollette.E_CADENZA.Annuale
                        periodo = DateInterval.Year
                End Select
                'determina l'ultima data delle bollette già inserite

                VaiAUltimaRiga()

                ' Each period ends the day before start plus the step, and the next starts the day
                ' after. Example: quarterly from the 1st of month M ends on the last day of M + 2,
                ' and the next starts on the 1st of M + 3.
                For c = 1 To frm.Numero
                    DataA = DateAdd(periodo, IncDate, DataDa)
                    DataA = DateAdd(DateInterval.Day, -1, DataA)

                    ' In a condominium, every new row gets the POD chosen in the dialog.
                    If assegnazioneAUnita Then
                        Riga_Aggiungi_Bulk(DataDa, DataA, frm.POD)
                    Else
                        Riga_Aggiungi_Bulk(DataDa, DataA)
                    End If

                    DataDa = DateAdd(DateInterval.Day, 1, DataA)
                Next

                ' Finishing the batch saves with warnings for repeated start dates.
                Riga_Aggiungi_Bulk_Concludi()

                AggiornaWizard()

                Application.DoEvents()

                ' Reloading from Bollette shows the new rows as saved, ordered by Dal and without
                ' rows that were dropped.
                New_Load(clGlobal.folderTemp)

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Imports bills from the dialog, reloads the grid from the saved collection, refreshes totals
    ''' and charts, and moves to the first row's Dal cell.
    ''' </summary>
    Private Sub btnImportaExcel_Click(sender As System.Object, e As System.EventArgs) Handles btnImportaExcel.Click

        On Error Resume Next

        Dim form As frmImportaBolletta
        RaiseEvent ImportaExcel(Me, New System.EventArgs())

        form = New frmImportaBolletta
        If form.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Importa(form.bollette)

            Application.DoEvents()

            New_Load(clGlobal.folderTemp)

            CalcolaCostoMedioAnnuo()

            Grafico()

            RaiseEvent Aggiorna(sender, e)

            gridBollette.CurrentCell.MoveTo(1, E_COLONNE.Dal, CType(64, GridSetCurrentCellOptions))

        End If
        form.Dispose()

    End Sub
    ''' <summary>
    ''' Asks for confirmation only when the grid has rows, then empties everything through Nuovo.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuovo.Click

        On Error Resume Next

        If Me.gridBollette.RowCount > 0 Then
            If MsgBox("Elimino tutte le bollette presenti?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Exit Sub
        End If

        'se delle bollette sono già presenti nel vettore, allora le elimino tutte

        Nuovo()

    End Sub

    ''' <summary>
    ''' Opens the same dialog as btnNuoveBollette.
    ''' </summary>
    Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click
        'Aggiunge una nuova riga

        On Error Resume Next

        btnNuoveBollette.PerformClick()

        RaiseEvent NuoveBollette(Me, New System.EventArgs())

    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click

        Riga_Elimina()
    End Sub


    Private Sub btnDuplica_Click(sender As System.Object, e As System.EventArgs) Handles btnDuplica.Click

        Riga_Duplica()
    End Sub


    Private Sub btnStampa_Click(sender As System.Object, e As System.EventArgs) Handles btnStampa.Click

        Stampa(True)
    End Sub

    ''' <summary>
    ''' Gives Note whatever width the other columns leave, at least 100. Unlike SistemaLColonne, it
    ''' subtracts every column from 0 to ColCount - 1, hidden ones included.
    ''' </summary>
    Private Sub gridBollette_Resize(sender As System.Object, e As System.EventArgs) Handles gridBollette.Resize

        On Error Resume Next

        'quanto resta lo assegno alla colonna libera
        Dim WidthNote As Integer = Me.gridBollette.Width() - 8 - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth

        For indice As Integer = 0 To Me.gridBollette.ColCount - 1
            WidthNote = WidthNote - gridBollette.ColWidths(indice)
        Next

        If WidthNote < 100 Then WidthNote = 100

        gridBollette.ColWidths(E_COLONNE.Note) = WidthNote

    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver frame around the panel's edges.
    ''' </summary>
    Private Sub PanelMedie_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelMedie.Paint

        e.Graphics.DrawLine(Pens.Silver, 0, 0, Me.PanelMedie.Width() - 1, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Me.PanelMedie.Height() - 1)
        e.Graphics.DrawLine(Pens.Silver, Me.PanelMedie.Width() - 1, 0, Me.PanelMedie.Width() - 1, Me.PanelMedie.Height() - 1)
        e.Graphics.DrawLine(Pens.Silver, 0, Me.PanelMedie.Height() - 1, Me.PanelMedie.Width(), Me.PanelMedie.Height() - 1)

    End Sub

    ''' <summary>
    ''' Commits a cell still being edited when focus leaves, so the typed value reaches the grid
    ''' before other code reads it.
    ''' </summary>
    Private Sub gridBollette_LostFocus(sender As Object, e As System.EventArgs) Handles gridBollette.LostFocus

        On Error Resume Next

        'se ci sono le condizioni per eseguire il check sul posto

        If gridBollette.CurrentCell.IsEditing Then

            gridBollette.CurrentCell.EndEdit()

        End If

    End Sub

    Private Sub gridBollette_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles gridBollette.KeyDown

    End Sub

    ''' <summary>
    ''' Blocks selections that span more than one column when both ends are at column 8 or below, or
    ''' when the right end is Note (17). Example: columns 2 to 5 are blocked, while columns 9 to 12
    ''' are allowed.
    ''' </summary>
    Private Sub gridBollette_SelectionChanging(sender As System.Object, e As GridSelectionChangingEventArgs) Handles gridBollette.SelectionChanging

        If e.Range.Left() <> e.Range.Right() Then
            If e.Range.Left <= 8 AndAlso e.Range.Right <= 8 OrElse e.Range.Left <= 17 AndAlso e.Range.Right = 17 Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Chooses one Enter-key behaviour for the last column (Note) and restores the other behaviour
    ''' everywhere else.
    ''' </summary>
    Private Sub gridBollette_CurrentCellChanged(sender As System.Object, e As System.EventArgs) Handles gridBollette.CurrentCellChanged

        'sono andato fuori dai limiti delle celle disponibili. Devo andare capo

        Dim col As Integer

        col = Me.gridBollette.CurrentCell.ColIndex()

        If col = Me.gridBollette.ColCount Then
            Me.gridBollette.EnterKeyBehavior() = CType(9, GridDirectionType)
        Else
            Me.gridBollette.EnterKeyBehavior() = CType(4, GridDirectionType)
        End If


    End Sub

    ''' <summary>
    ''' While a percentage cell is being edited, recolours the row from the text being typed plus
    ''' the other cells' stored values, so the warning shows before the value is committed.
    ''' </summary>
    Private Sub gridBollette_CurrentCellValidating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles gridBollette.CurrentCellValidating


        On Error Resume Next

        Dim somma As Double
        Dim renderer As GridTextBoxCellRenderer

        Dim index As Integer

        Select Case Me.gridBollette.CurrentCell.ColIndex()

            Case E_COLONNE.H, E_COLONNE.C, E_COLONNE.W, E_COLONNE.V, E_COLONNE.L, E_COLONNE.T, E_COLONNE.Altro

                renderer = CType(Me.gridBollette.CurrentCell.Renderer, GridTextBoxCellRenderer)

                somma = 0

                'somma lo spazio che c'è
                For index = E_COLONNE.H To E_COLONNE.Altro

                    'se è la cella corrente uso il valore che c'è sul grid
                    If index = Me.gridBollette.CurrentCell.ColIndex() Then
                        ' The edited cell is not committed yet, so its text comes from the editor;
                        ' non-numeric text counts as 0.
                        If Not String.IsNullOrEmpty(renderer.ControlText) AndAlso IsNumeric(renderer.ControlText) Then
                            somma += renderer.ControlText
                        End If

                    Else

                        'altrimenti dalle celle della griglia
                        If IsNumeric(Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, index).CellValue()) Then
                            somma += Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, index).CellValue()
                        End If

                    End If

                    'se vado sopra il 100% è finita
                    If somma > 100 Then Exit For

                Next

                ' Example: H stored at 60 and 50 typed in W gives 110, so the row turns orange. A
                ' sum of 0 makes Riga_Colora reread the stored cells.
                Riga_Colora(Me.gridBollette.CurrentCell.RowIndex, somma)

        End Select

    End Sub

    ''' <summary>
    ''' After a cost, consumption or percentage edit, normalises the typed value, recomputes the
    ''' unit cost or clamps the share, then refreshes totals, charts and listeners.
    ''' </summary>
    Private Sub gridBollette_CurrentCellValidated(sender As System.Object, e As System.EventArgs) Handles gridBollette.CurrentCellValidated

        On Error Resume Next

        Select Case Me.gridBollette.CurrentCell.ColIndex()

            Case E_COLONNE.Dal, E_COLONNE.Al

            Case E_COLONNE.Costo, E_COLONNE.Consumo, E_COLONNE.Costo2, E_COLONNE.Consumo2

                Dim renderer As GridCurrentCell
                Dim Costo1, Costo2 As Double


                renderer = sender.CurrentCell

                If Not renderer Is Nothing Then
                    Dim d As Double = 0
                    If IsNumeric(renderer.Renderer.ControlText) Then d = CDbl(renderer.Renderer.ControlText)
                    ' The typed text is stored back with two decimals; non-numeric text becomes 0.
                    sender(renderer.RowIndex, renderer.ColIndex).CellValue() = d.ToString("N2")
                End If

                ' Despite their names, Costo1 ends as total cost and Costo2 as total consumption.
                ' Example: costs 50 + 30 over consumptions 100 + 60 gives 0.500, and a zero in
                ' either total stores 0.
                Costo1 = Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Costo).CellValue()
                Costo2 = Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Consumo).CellValue()

                Costo1 = Costo1 + Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Costo2).CellValue()
                Costo2 = Costo2 + Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Consumo2).CellValue()

                Dim CostoC As Double

                If Costo1 <> 0 And Costo2 <> 0 Then
                    CostoC = Costo1 / Costo2

                    Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Unitario).CellValue() = Format(CostoC, "#,##0.000")
                Else
                    Me.gridBollette(Me.gridBollette.CurrentCell.RowIndex, E_COLONNE.Unitario).CellValue() = 0

                End If

                CalcolaCostoMedioAnnuo()
                Grafico()
                RaiseEvent Aggiorna(sender, e)

            Case E_COLONNE.H, E_COLONNE.C, E_COLONNE.W, E_COLONNE.V, E_COLONNE.L, E_COLONNE.T, E_COLONNE.Altro

                Dim renderer As GridCurrentCell
                Dim Perc As Double

                renderer = sender.CurrentCell


                If Not renderer Is Nothing Then
                    Perc = 0
                    If IsNumeric(renderer.Renderer.ControlText) Then Perc = CDbl(renderer.Renderer.ControlText)
                    ' A share above 100 is clamped to 100 and stored with one decimal; non-numeric
                    ' text becomes 0.
                    If Perc > 100 Then Perc = 100
                    sender(renderer.RowIndex, renderer.ColIndex).CellValue() = Perc.ToString("N1")
                End If

                CalcolaCostoMedioAnnuo()
                Grafico()
                RaiseEvent Aggiorna(sender, e)

        End Select

    End Sub

    ''' <summary>
    ''' When editing ends by the cell being deactivated rather than by EndEdit, a numeric typed
    ''' value is copied into every selected cell outside row 0 and column 0. The grid is saved after
    ''' any column.
    ''' </summary>
    Private Sub gridBollette_CurrentCellEditingComplete(sender As Object, e As System.EventArgs) Handles gridBollette.CurrentCellEditingComplete

        On Error Resume Next

        Dim cella As GridCurrentCell

        Select Case Me.gridBollette.CurrentCell.ColIndex()

            Case E_COLONNE.Dal, E_COLONNE.Al

                CalcolaCostoMedioAnnuo()
                Grafico()
                RaiseEvent Aggiorna(sender, e)

            Case E_COLONNE.Costo, E_COLONNE.Consumo, E_COLONNE.Costo2, E_COLONNE.Consumo2, E_COLONNE.H, E_COLONNE.C, E_COLONNE.W, E_COLONNE.V, E_COLONNE.L, E_COLONNE.T, E_COLONNE.Note


                cella = gridBollette.CurrentCell

                If Not cella.IsInEndEdit Then

                    If cella.IsInDeactivate Then


                        Dim ril As New GridRangeInfoList()
                        gridBollette.Selections.GetSelectedRanges(ril, True)

                        For Each ri As GridRangeInfo In ril

                            Dim t As Integer = ri.Top
                            Dim b As Integer = ri.Bottom
                            For nRow As Integer = t To b
                                If nRow <> 0 Then
                                    Dim l As Integer = ri.Left
                                    Dim r As Integer = ri.Right
                                    For nCol As Integer = l To r
                                        If nCol <> 0 Then

                                            ' Example: selecting Costo on rows 3 to 5 and typing
                                            ' 40 puts 40 in all three cells; non-numeric text
                                            ' fills nothing.
                                            If IsNumeric(cella.Renderer.ControlText) Then gridBollette(nRow, nCol).CellValue() = CDbl(cella.Renderer.ControlText)

                                        End If
                                    Next
                                End If
                            Next
                        Next

                    End If

                End If

        End Select

        Registra2(False)

    End Sub

    ''' <summary>
    ''' Outside Note, a typed dot or comma is replaced by the program's decimal separator at the
    ''' caret, replacing any selected text.
    ''' </summary>
    Private Sub grid_CurrentCellKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles gridBollette.CurrentCellKeyPress

        On Error Resume Next

        If Me.gridBollette.CurrentCell.ColIndex() = E_COLONNE.Note Then
            Exit Sub
        End If

        'questa procedura permette di cambiare il . con la virgola (è un error if si converte in db)
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then

            ' A key that already is the separator is left to the grid's normal handling.
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then

                'sostituisce il codice ascii premuto con il separatore decimale di sistema
                e.Handled = True

                Dim renderer As GridTextBoxCellRenderer
                renderer = CType(sender.CurrentCell.Renderer, GridTextBoxCellRenderer)
                ' The separator takes the place of the selected text, at the caret.
                Dim pos As Integer = renderer.TextBox.SelectionStart
                renderer.ControlText = renderer.ControlText.Remove(pos, renderer.TextBox.SelectionLength).Insert(pos, TERMOLOG.Strumenti.Programma.Sep_Dec)

                ' The caret goes just after the inserted separator with nothing selected.
                renderer.TextBox.SelectionStart() = pos + TERMOLOG.Strumenti.Programma.Sep_Dec.Length

                renderer.TextBox.SelectionLength() = 0

            End If

        End If

    End Sub

#End Region

#Region "Caricamento dati"

    ''' <summary>
    ''' caricamento dati nell'interfaccia
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New_Load(cartellaTemp As String)

        ' Loads the control from Bollette. It sets FolderTemp and the chart file names, fills the
        ' grid, draws the charts and sets the visibility of the POD column and checkbox. pEsci is
        ' cleared last, so the band toggle stays inert during the load.
        On Error Resume Next

        FolderTemp = cartellaTemp

        If Not Bollette Is Nothing Then
            ' The chart files are named per fuel, so several instances sharing FolderTemp write
            ' separate files.
            ChartBollette.NomeFile() = System.IO.Path.Combine(FolderTemp, "CHART_DIAGNOSI_BOLLETTE" & "_" & Bollette.NomeCombustibile & ".html")
            ChartBolletteAnnuali.NomeFile() = System.IO.Path.Combine(FolderTemp, "CHART_DIAGNOSI_ANNUALE" & "_" & Bollette.NomeCombustibile & ".html")
        End If

        Mostra()

        'mostra grafico
        Grafico()

        AggiornaWizard()

        SistemaHTabella()
        SistemaLColonne()

        ' The POD column and the per-unit option appear only for a condominium.
        Me.gridBollette.HideCols(E_COLONNE.POD) = (clGlobal.impiantoSolareF.TipoEdificio <> clWizardPhv.ETIPOEDIFICIO.Condominio)

        Me.chkAssegnaAdUnita.Visible() = (clGlobal.impiantoSolareF.TipoEdificio = clWizardPhv.ETIPOEDIFICIO.Condominio)

        pEsci = False

    End Sub

    ''' <summary>
    ''' Shows the cover when the grid is empty and the grid otherwise, and raises GrigliaPiena or
    ''' GrigliaVuota. An empty grid with Bollette set raises neither.
    ''' </summary>
    Public Sub AggiornaWizard()

        'nel caso NON DEVO MODIFICARE NULLA

        On Error Resume Next

        If Not Bollette Is Nothing Then

            Me.PanelCover.Visible = (Me.gridBollette.RowCount = 0)
            Me.PanelGridBollette.Visible = (Me.gridBollette.RowCount > 0)

            If Me.gridBollette.RowCount > 0 Then
                RaiseEvent GrigliaPiena(Me, New System.EventArgs())
            End If

        Else

            RaiseEvent GrigliaVuota(Me, New System.EventArgs())

        End If

    End Sub

    ''' <summary>
    ''' Every resize redraws both charts.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        MyBase.OnResize(e)
        Grafico()

    End Sub

    Private Sub gridBollette_RowsInserted(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridRangeInsertedEventArgs) Handles gridBollette.RowsInserted
        If gridBollette.RowCount > 0 Then
            RaiseEvent GrigliaPiena(Me, New System.EventArgs)
        End If

    End Sub

    Private Sub gridBollette_RowsRemoved(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridRangeRemovedEventArgs) Handles gridBollette.RowsRemoved
        ' Only a successful removal that leaves no rows raises GrigliaVuota.
        If gridBollette.RowCount = 0 And e.Success Then
            RaiseEvent GrigliaVuota(Me, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Shows the charts by docking the grid panel at the top, and hides them by letting it fill the
    ''' control.
    ''' </summary>
    Private Sub btnGrafico_CheckedChanged(sender As Object, e As EventArgs) Handles btnGrafico.CheckedChanged
        If btnGrafico.Checked Then
            btnGrafico.Text = "Nascondi grafici"
            SplitterGrafico.Visible = True
            PanelGridBollette.Dock = DockStyle.Top
        Else
            btnGrafico.Text = "Mostra grafici"
            SplitterGrafico.Visible = False
            PanelGridBollette.Dock = DockStyle.Fill
        End If
    End Sub
#End Region

End Class
End Namespace
