' Shows the monthly climate data of a location as a grid of twelve month columns and five variable
' rows, with a column chart of the selected row underneath. The constructor sets up the grid once.
' One of the two New_Load overloads then fills it from either a municipality record or a diagnosis
' object, selects cell (1,1) and calls the click handler, which sets the title label and rebuilds
' the chart. Typing in a cell sets the modified flag and raises DataChanged. The matching Registra
' overload copies the cells back and clears the flag only when no error occurred. Every resize
' recomputes the column widths.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

Namespace Comune
Public Class ctrDatiClimaticiMensili
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The values equal the grid row indices 1 to 5, and row 0 holds the month headers; NomeRiga
    ''' uses them to pick each row's description.
    ''' </summary>
    Public Enum E_RIGA_2013
        Temperatura = 1
        HDiretta = 2
        HDiffusa = 3
        Pe = 4
        DeltaTheta = 5
    End Enum
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        InitForm()

    End Sub

    ''' <summary>
    ''' Raised by the current-cell key-press handler on every key typed into a cell, right after the
    ''' modified flag is set.
    ''' </summary>
    Public Event DataChanged As EventHandler
    ''' <summary>
    ''' Set to True by the key-press handler; reset to False by both New_Load overloads and by
    ''' Registra when the copy finished without error.
    ''' </summary>
    Private _Modificato As Boolean = False
    Public ReadOnly Property Modificato() As Boolean
        Get
            Return _Modificato
        End Get
    End Property
    Private pReadOnly As Boolean = False
    ''' <summary>
    ''' The setter switches the cell type of columns 1 to ColCount, leaving header column 0 alone:
    ''' Static makes the month cells read-only and TextBox makes them editable. The loop relies on
    ''' ColCount already being 12, which InizializzaGriglia sets in the constructor.
    ''' </summary>
    Public Property [ReadOnly]() As Boolean
        Get
            Return pReadOnly
        End Get
        Set(ByVal value As Boolean)
            pReadOnly = value
            Dim colonne As Integer
            colonne = Tabella2013.ColCount
            For colonna As Integer = 1 To colonne
                Tabella2013.ColStyles(colonna).CellType = IIf(value = True, _
                      Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static, Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox)
            Next
        End Set
    End Property

#Region " INIT FORM / INIT GRIGLIA "
    Private Sub InitForm()
        ' Errors are ignored here so the constructor always completes; InizializzaGriglia logs its
        ' own exceptions.
        On Error Resume Next
        InizializzaGriglia()

        lblTitolo.Font = TERMOLOG.Strumenti.Programma.fontNuovoBold

    End Sub
    ''' <summary>
    ''' BeginUpdate is paired with EndUpdate in Finally, so grid painting resumes even if a setup
    ''' step throws.
    ''' </summary>
    Private Sub InizializzaGriglia()
        Try
            Me.Tabella2013.BeginUpdate()
            'inizializzazione della Griglia
            TERMOLOG.Strumenti.Griglia.initGriglia(Tabella2013, BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
            TERMOLOG.Strumenti.Griglia.PulisciGriglia(Tabella2013)
            TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(Tabella2013)

            ' Row and column headers are written by hand below, so automatic numbering is turned
            ' off.
            Me.Tabella2013.NumberedRowHeaders = False
            Me.Tabella2013.NumberedColHeaders = False
            Me.Tabella2013.ListBoxSelectionMode = SelectionMode.One

            'inizializzazione degli attributi
            Me.Tabella2013.ColCount = 12 'mesi
            Me.Tabella2013.RowCount = 5 '5 variabili

            ' Row 0 of columns 1 to 12 gets the abbreviated month names from the current locale;
            ' column c maps to array index c-1 in New_Load and Registra.
            For i As Byte = 1 To 12
                Me.Tabella2013(0, i).Text = MonthName(i, True)
            Next

            ' Grafico_Mostra picks the Y-axis unit from the first letter of these labels: h gives
            ' MJ/m², t gives °C, p gives Pa, and anything else, such as Δθ, gives °C. Renaming a
            ' label can therefore change its unit.
            Me.Tabella2013(1, 0).Text = "Te" 'E_RIGA_2013.Temperatura
            Me.Tabella2013(2, 0).Text = "Hbh" 'E_RIGA_2013.HDiretta
            Me.Tabella2013(3, 0).Text = "Hdh" 'E_RIGA_2013.HDiffusa
            Me.Tabella2013(4, 0).Text = "Pe" 'E_RIGA_2013.Pe
            Me.Tabella2013(5, 0).Text = "Δθ" 'E_RIGA_2013.DeltaTheta

            ' Alternating row shading for rows 1 to 5.
            Tabella2013.RowStyles.Item(1).BackColor = Color.WhiteSmoke
            Tabella2013.RowStyles.Item(2).BackColor = Color.White
            Tabella2013.RowStyles.Item(3).BackColor = Color.WhiteSmoke
            Tabella2013.RowStyles.Item(4).BackColor = Color.White
            Tabella2013.RowStyles.Item(5).BackColor = Color.WhiteSmoke


            ' Every month column holds Single values shown with one decimal. StrictValueType makes
            ' the grid reject text that cannot convert, which raises CurrentCellErrorMessage. The
            ' infinite bounds mean only the type check applies.
            For colonna As Integer = 1 To Me.Tabella2013.ColCount
                Me.Tabella2013.ColStyles(colonna).CellValueType = GetType(Single)
                Me.Tabella2013.ColStyles(colonna).Format = "#,##0.0"
                Me.Tabella2013.ColStyles(colonna).StrictValueType = True
                Me.Tabella2013.ColStyles(colonna).ValidateValue.Minimum = Double.NegativeInfinity
                Me.Tabella2013.ColStyles(colonna).ValidateValue.Maximum = Double.PositiveInfinity
                Me.Tabella2013.ColStyles(colonna).ValidateValue.ErrorMessage = My.Resources.Resources.E_necessario_inserire_un_valor
                ' This uses the program's decimal separator, the same character the key-press
                ' handler puts in place of a typed dot or comma.
                Me.Tabella2013.ColStyles(colonna).CurrencyEdit.CurrencyDecimalSeparator = TERMOLOG.Strumenti.Programma.Sep_Dec
            Next
            Me.Tabella2013.Properties.GridLineColor = System.Drawing.Color.Silver

            ' These four borders frame the whole table: above the header row, left of the header
            ' column, right of December and below the last data row.
            Me.Tabella2013.RowStyles(0).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.Silver)
            Me.Tabella2013.ColStyles(0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.Silver)
            Me.Tabella2013.ColStyles(12).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.Silver)
            Me.Tabella2013.RowStyles(Me.Tabella2013.RowCount).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.Silver)

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        Finally
            Me.Tabella2013.EndUpdate()
        End Try
    End Sub
    ''' <summary>
    ''' Column 0 is fixed at 58 px and the rest of the grid width is shared equally among the twelve
    ''' months. For example, a width of 539 gives (539 - 1 - 58) / 12 = 40 px per month. The sizes
    ''' set for columns 1 to 5 are overwritten by the loop.
    ''' </summary>
    Private Sub ResizeColonne()
        On Error Resume Next
        Me.Tabella2013.BeginUpdate()

        Tabella2013.Model.ColWidths.SetSize(0, 58)
        Tabella2013.Model.ColWidths.SetSize(1, 40)
        Tabella2013.Model.ColWidths.SetSize(2, 40)
        Tabella2013.Model.ColWidths.SetSize(3, 40)
        Tabella2013.Model.ColWidths.SetSize(4, 40)
        Tabella2013.Model.ColWidths.SetSize(5, 40)

        ' CInt rounds each share, so the twelve widths together can differ from the available
        ' space by a few pixels.
        Dim newWidth As Single = (Tabella2013.GridBounds.Width - 1 - Tabella2013.ColWidths.Item(0))
        newWidth /= 12

        For colonna As Integer = 1 To 12
            Tabella2013.Model.ColWidths.SetSize(colonna, CInt(newWidth))
        Next
        Me.Tabella2013.EndUpdate()
    End Sub

    ''' <summary>
    ''' Row heights are fitted to their content after each load.
    ''' </summary>
    Private Sub ResizeGriglia()
        On Error Resume Next
        TERMOLOG.Strumenti.Griglia.AutoSizeHeight(Tabella2013)
    End Sub

#End Region


    ''' <summary>
    ''' Builds the text for lblTitolo: the row's header abbreviation, a colon and the localized
    ''' description. For example, row 4 gives "Pe: " followed by its description. Row 0 or any index
    ''' outside 1 to 5 gives the prompt asking the user to click a row.
    ''' </summary>
    Private Function NomeRiga(ByVal riga As Integer) As String
        On Error Resume Next
        Dim rigaTXT As String
        Select Case riga
            Case E_RIGA_2013.Temperatura
                rigaTXT = Me.Tabella2013(riga, 0).Text _
                & ": " & My.Resources.Resources.Valore_mensile_della_temperatu
            Case E_RIGA_2013.HDiretta
                rigaTXT = Me.Tabella2013(riga, 0).Text _
                & ": " & My.Resources.Resources.Irradiazione_solare_giornalier
            Case E_RIGA_2013.HDiffusa
                rigaTXT = Me.Tabella2013(riga, 0).Text _
                & ": " & My.Resources.Resources.Irradiazione_solare_giornalier0
            Case E_RIGA_2013.Pe
                rigaTXT = Me.Tabella2013(riga, 0).Text _
                & ": " & My.Resources.Resources.Valore_medio_mensile_della_pre
            Case E_RIGA_2013.DeltaTheta
                rigaTXT = Me.Tabella2013(riga, 0).Text _
                & ": " & My.Resources.Resources.Escursione_media_giornaliera_d
            Case Else
                rigaTXT = My.Resources.Resources.Clicca_su_una_riga_per_ottener
        End Select
        Return rigaTXT
    End Function


#Region "  LOAD "
    ''' <summary>
    ''' Fills all five rows from the municipality's twelve-element arrays. The Single loop counter i
    ''' runs over columns 1 to 12, and mese = i - 1 turns it into array index 0 to 11.
    ''' </summary>
    Public Sub New_Load(ByVal comune As TERMOLOG.Archivi.Elementi.Comune)
        On Error Resume Next
        Tabella2013.BeginUpdate()
        Dim i As Single
        Dim mese As Integer

        'gestione nuovo archivio comuni 2013
        For i = 1 To 12
            mese = CInt(i - 1)

            Me.Tabella2013(1, CInt(i)).CellValue = comune.Temperatura_MediaMensile_2013(mese)  '1
            Me.Tabella2013(2, CInt(i)).CellValue = comune.Irradiazione_Diretta_H_2013(mese)  '2
            Me.Tabella2013(3, CInt(i)).CellValue = comune.Irradiazione_Diffusa_H_2013(mese)  '3
            Me.Tabella2013(4, CInt(i)).CellValue = comune.Pe_2013(mese)  '4
            Me.Tabella2013(5, CInt(i)).CellValue = comune.DeltaTheta_2013(mese)  '5

        Next


        Tabella2013.EndUpdate()
        ' Rows 4 through RowCount, that is Pe and Δθ, are shown again, because the diagnosis
        ' overload hides them.
        Tabella2013.SetRowHidden(4, Tabella2013.RowCount, False)

        Me.ResizeGriglia()
        ' Activating cell (1,1) and calling the click handler directly, with no event args, sets
        ' the label and chart for the temperature row; the handler reads only CurrentCell.
        Me.Tabella2013.CurrentCell.Activate(1, 1, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SetFocus)
        Tabella2013_CellClick(Tabella2013, Nothing)
        Tabella2013.Refresh()
        ' Writing the loaded values does not count as a user change, so the flag is cleared last.
        _Modificato = False
    End Sub
    ''' <summary>
    ''' The diagnosis supplies only temperature and the two irradiation rows. Rows 4 and 5 keep
    ''' whatever values they already held and are hidden. This overload has no error suppression, so
    ''' an exception reaches the caller.
    ''' </summary>
    Public Sub New_Load(ByVal diagnosi As TERMOLOG.Archivi.DIAGNOSI.clDiagnosi)
        Tabella2013.BeginUpdate()
        Dim i As Single
        Dim mese As Integer

        'gestione nuovo archivio comuni 2013
        For i = 1 To 12
            mese = CInt(i - 1)

            Me.Tabella2013(1, CInt(i)).CellValue = diagnosi.TMediaCalcolo(mese)  '1
            Me.Tabella2013(2, CInt(i)).CellValue = diagnosi.Hh(mese)   '2
            Me.Tabella2013(3, CInt(i)).CellValue = diagnosi.Hd(mese)  '3
        Next

        'Pe e delta theta non sono su diagnosi

        Tabella2013.EndUpdate()
        ' The hidden rows are still written back by the municipality Registra, but not by the
        ' diagnosis Registra.
        Tabella2013.SetRowHidden(4, Tabella2013.RowCount, True)

        Me.ResizeGriglia()
        Me.Tabella2013.CurrentCell.Activate(1, 1, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SetFocus)
        Tabella2013_CellClick(Tabella2013, Nothing)

        Tabella2013.Refresh()
        _Modificato = False
    End Sub
#End Region

#Region "  REGISTRA "

    ''' <summary>
    ''' Copies all five rows into the municipality's arrays at index column - 1. Under On Error
    ''' Resume Next, a failed CDbl skips that one assignment and the loop goes on. The Err.Number
    ''' check then leaves _Modificato True if any step failed.
    ''' </summary>
    Public Sub Registra(ByVal comune As TERMOLOG.Archivi.Elementi.Comune)
        On Error Resume Next
        Dim i As Single
        For i = 1 To 12
            comune.Temperatura_MediaMensile_2013(CInt(i - 1)) = CDbl(Me.Tabella2013(1, CInt(i)).CellValue) '1
            comune.Irradiazione_Diretta_H_2013(CInt(i - 1)) = CDbl(Me.Tabella2013(2, CInt(i)).CellValue) '2
            comune.Irradiazione_Diffusa_H_2013(CInt(i - 1)) = CDbl(Me.Tabella2013(3, CInt(i)).CellValue) '3
            comune.Pe_2013(CInt(i - 1)) = CDbl(Me.Tabella2013(4, CInt(i)).CellValue) '4
            comune.DeltaTheta_2013(CInt(i - 1)) = CDbl(Me.Tabella2013(5, CInt(i)).CellValue) '5
        Next
        If Err.Number = 0 Then _Modificato = False
    End Sub
    ''' <summary>
    ''' Only rows 1 to 3 are written; the diagnosis has no Pe or Δθ arrays to update.
    ''' </summary>
    Public Sub Registra(ByRef diagnosi As TERMOLOG.Archivi.DIAGNOSI.clDiagnosi)
        On Error Resume Next
        Dim i As Single
        For i = 1 To 12
            diagnosi.TMediaCalcolo(CInt(i - 1)) = CDbl(Me.Tabella2013(1, CInt(i)).CellValue) '1
            diagnosi.Hh(CInt(i - 1)) = CDbl(Me.Tabella2013(2, CInt(i)).CellValue) '2
            diagnosi.Hd(CInt(i - 1)) = CDbl(Me.Tabella2013(3, CInt(i)).CellValue) '3
        Next
        If Err.Number = 0 Then _Modificato = False
    End Sub
#End Region


#Region " GRAFICO "
    ''' <summary>
    ''' Both fonts are created once per control and reused on every chart rebuild.
    ''' </summary>
    Private ReadOnly fontTitoloGrafico As New Font("Tahoma", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
    Private ReadOnly fontGrafico As New Font("Tahoma", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    ''' <summary>
    ''' Resets the series, axes and background to a clean state before each rebuild.
    ''' </summary>
    Private Sub Grafico_Prepara(ByVal grafico As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next

        'pulizia del grafico
        grafico.Series.Clear()

        'label dell'asse X
        grafico.PrimaryXAxis.TickLabelsDrawingMode = Syncfusion.Windows.Forms.Chart.ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
        grafico.PrimaryXAxis.Labels.Clear()

        grafico.PrimaryXAxis.LabelRotate = True
        ' Grafico_Mostra sets this rotation back to 0 right after calling this method.
        grafico.PrimaryXAxis.LabelRotateAngle = -90
        grafico.PrimaryXAxis.ValueType = Syncfusion.Windows.Forms.Chart.ChartValueType.Double
        'inizio asse x
        grafico.PrimaryXAxis.Range.Min = 0
        grafico.PrimaryXAxis.Title = ""

        'inizio asse y
        grafico.PrimaryYAxis.Range.Min = 0
        grafico.PrimaryYAxis.Title = ""

        grafico.ShowToolTips = True

        grafico.BackColor = Color.White
        grafico.ChartInterior = New Syncfusion.Drawing.BrushInfo(Color.Transparent)
        grafico.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
        grafico.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
        grafico.ColumnWidthMode = Syncfusion.Windows.Forms.Chart.ChartColumnWidthMode.DefaultWidthMode
        grafico.Spacing = 50
        grafico.ShowLegend = False
        grafico.Title.Visible = False
    End Sub
    Private Sub Grafico_Mostra()
        Call Grafico_Mostra(ChartControl1)
    End Sub
    ''' <summary>
    ''' Builds one column series from the grid's current row: X runs from 0 to 11 and Y is the
    ''' displayed cell text converted with CDbl, so the one-decimal format applies.
    ''' </summary>
    Private Sub Grafico_Mostra(ByVal grafico As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next
        Dim theDG As Syncfusion.Windows.Forms.Grid.GridControl = Me.Tabella2013
        'dichiaro un grafico
        grafico.BeginUpdate()

        grafico.Text = ""

        Grafico_Prepara(grafico)
        grafico.PrimaryXAxis.LabelRotateAngle = 0

        Dim titoloSerie As String = "-"

        Dim serie As New Syncfusion.Windows.Forms.Chart.ChartSeries(titoloSerie)
        ' Starts at Single.MinValue so the first month replaces it. If every conversion fails, it
        ' stays there and the Y maximum below is left unchanged.
        Dim maxValue As Single = Single.MinValue

        'legge i valori negli altri array

        Dim riga As Integer = theDG.CurrentCell.RowIndex
        Dim colonna As Short
        For colonna = 1 To 12
            serie.Points.Add(colonna - 1, CDbl(theDG(riga, colonna).Text))
            maxValue = CSng(Math.Max(maxValue, CDbl(theDG(riga, colonna).Text)))
        Next
        ' Each point shows its own value label with one decimal, drawn up and to the left.
        Dim puntiCount = 0
        While puntiCount < serie.Points.Count
            serie.Styles.Item(puntiCount).DisplayText = True
            serie.Styles.Item(puntiCount).TextOrientation = Syncfusion.Windows.Forms.Chart.ChartTextOrientation.UpLeft
            serie.Styles.Item(puntiCount).Border.Color = Color.FromArgb(60, 60, 60)
            serie.Styles.Item(puntiCount).Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(69, 130, 187))
            serie.Styles.Item(puntiCount).Text = serie.Points.Item(puntiCount).YValues(0).ToString("#,##0.0")
            puntiCount += 1
        End While

        serie.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Column
        grafico.Series.Add(serie)

        'label su asse Y
        grafico.Title.Font = fontTitoloGrafico
        grafico.Title.Visible = False
        grafico.Font = fontGrafico
        grafico.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        ' The unit follows the first letter of the row header set in InizializzaGriglia.
        If theDG(riga, 0).Text.ToLower.StartsWith("h") Then
            grafico.PrimaryYAxis.Title = theDG(riga, 0).Text & " [MJ/m²]"
        ElseIf theDG(riga, 0).Text.ToLower.StartsWith("t") Then
            grafico.PrimaryYAxis.Title = theDG(riga, 0).Text & " [°C]"
        ElseIf theDG(riga, 0).Text.ToLower.StartsWith("p") Then
            grafico.PrimaryYAxis.Title = theDG(riga, 0).Text & " [Pa]"
        Else
            grafico.PrimaryYAxis.Title = theDG(riga, 0).Text & " [°C]"
        End If

        grafico.PrimaryXAxis.Title = "Mesi"

        grafico.PrimaryYAxis.Font = fontGrafico
        grafico.PrimaryXAxis.Font = fontGrafico
        ' These colours for the whole series are set after the per-point styles above.
        grafico.Series(0).Style.Interior = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(255, 204, 0))
        grafico.Series(0).Style.Border.Color = Color.FromArgb(255, 204, 0)
        grafico.PrimaryYAxis.Range.Min = 0
        ' The maximum gets 10% headroom: a highest value of 25.0 gives an axis maximum of 27.5.
        If maxValue <> Single.MinValue Then
            grafico.PrimaryYAxis.Range.Max = CDbl(maxValue * 1.1)
        End If


        ' The interval is one fifth of the maximum, giving five steps; with a maximum of 27.5 each
        ' step is 5.5.
        grafico.PrimaryYAxis.Range.Interval = CDbl(grafico.PrimaryYAxis.Range.Max / 5)
        grafico.PrimaryYAxis.Format = "#,##0.0"
        grafico.PrimaryXAxis.Format = "#,##0.0"

        ' A range of -1 to 12 leaves one empty unit on each side of the points at 0 to 11.
        grafico.PrimaryXAxis.Range.Min = -1
        grafico.PrimaryXAxis.Range.Max = serie.Points.Count
        grafico.Redraw(True)
        grafico.EndUpdate()
        grafico.Refresh()

    End Sub
#End Region

    ' Overrides OnResize to handle window resize
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ' Column widths depend on the current grid bounds, so they are recomputed on every resize.
        ResizeColonne()
    End Sub

#Region " EVENTI "
    Private Sub PictureBoxLegenda_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBoxLegenda.Click
        On Error Resume Next
        ' Joins the five localized variable descriptions, separated by blank lines, into one
        ' information box.
        Dim testoAssitenza As String = ""

        testoAssitenza &= My.Resources.Resources.Te_C_Valore_mensile_della_temp & vbCr & vbCr
        testoAssitenza &= My.Resources.Resources.Hbh_MJ_m_Irradiazione_solare_g & vbCr & vbCr
        testoAssitenza &= My.Resources.Resources.Hdh_MJ_m_Irradiazione_solare_g & vbCr & vbCr
        testoAssitenza &= My.Resources.Resources.Pe_Pa_Valore_medio_mensile_del & vbCr & vbCr
        testoAssitenza &= My.Resources.Resources.Delta_teta_C_Escursione_media_

        MsgBox(testoAssitenza, MsgBoxStyle.Information, My.Resources.Resources.Dati_climatici)
    End Sub
#End Region

#Region "EVENTI GRIGLIA"

    Private Sub Tabella2013_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Tabella2013.KeyDown
        On Error Resume Next
        ' The shared helper decides which keys are allowed; setting Handled suppresses all the
        ' others.
        e.Handled = Not (TERMOLOG.Strumenti.Griglia.IsKeyPermesso(e.KeyCode))
    End Sub

    Private Sub Tabella2013_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles Tabella2013.CellClick
        On Error Resume Next
        ' The click and current-cell-changed handlers do the same work, so both mouse clicks and
        ' keyboard navigation refresh the label and chart.
        Me.lblTitolo.Text = NomeRiga(Tabella2013.CurrentCell.RowIndex)
        Me.Grafico_Mostra(ChartControl1)
    End Sub
    Private Sub Tabella2013_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tabella2013.CurrentCellChanged
        On Error Resume Next
        Me.lblTitolo.Text = NomeRiga(Tabella2013.CurrentCell.RowIndex)
        Me.Grafico_Mostra(ChartControl1)
    End Sub
    Private Sub Tabella2013_CurrentCellErrorMessage(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellErrorMessageEventArgs) Handles Tabella2013.CurrentCellErrorMessage
        ' Cancel suppresses the grid's built-in error popup, and the localized message is shown
        ' instead.
        e.Cancel = True
        MsgBox(My.Resources.Resources.E_necessario_inserire_un_valor, MsgBoxStyle.Information, "TERMOLOG")
    End Sub

    ''' <summary>
    ''' Runs on every character typed in the current cell. A dot or comma that is not the program's
    ''' decimal separator is swallowed, the separator is appended to the end of the text, and the
    ''' caret moves to the end. For example, with separator "," and text "12", typing "." gives
    ''' "12,". The character codes are compared after trimming the separator.
    ''' </summary>
    Private Sub Tabella2013_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tabella2013.CurrentCellKeyPress
        Dim textBox As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString()) = Asc(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                textBox = CType(Tabella2013.CurrentCell.Renderer, _
                    Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                textBox.ControlText = textBox.ControlText + TERMOLOG.Strumenti.Programma.Sep_Dec
                textBox.TextBox.SelectionStart = textBox.TextBox.TextLength
                textBox.TextBox.SelectionLength = 1
            End If
        End If
        ' Every key press marks the data as modified, even one that was swallowed above.
        _Modificato = True
        RaiseEvent DataChanged(Me, EventArgs.Empty)
    End Sub


#End Region

    Private Sub chartControl1_ChartAreaPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl1.ChartAreaPaint
        On Error Resume Next
        Dim brush As New System.Drawing.SolidBrush(Color.FromArgb(CType(129, Byte), CType(115, Byte), CType(27, Byte)))
        ' Maps X values 0 and 1, at Y 0.01, to screen points, so boxWidth is the pixel width of
        ' one month slot.
        Dim sl1 As Drawing.Point = Me.ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(0, 0.01))
        Dim sl2 As Drawing.Point = Me.ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(1, 0.01))
        Dim boxWidth As Single = sl2.X - sl1.X
        Dim height As Single = Me.ChartControl1.ChartArea.Height

        Dim pen0 As New Pen(Color.Black, 2)
        pen0.DashStyle = Drawing2D.DashStyle.Dash

        Dim stringFormat As New StringFormat
        stringFormat.LineAlignment = StringAlignment.Center

        brush.Dispose()
        pen0.Dispose()
        stringFormat.Dispose()


    End Sub
End Class
End Namespace
