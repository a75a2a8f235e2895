' Shared helpers for Syncfusion GridControl tables: they set the common look and behaviour, size
' the control to its rows and columns, build report-like layouts row by row, read tabular text
' from the clipboard, and export grids to Excel with optional pictures, a chart or a print
' preview. The row-building helpers (Titolo_*, Commento_Libero, AggiungiRigaVuota) share a ByRef
' row counter that AggiungiRiga advances and uses as the new RowCount, so a caller passes the same
' variable through successive calls. Excel export goes through GridToExcel, which lifts the
' covered (merged) ranges off the model during conversion and puts them back afterwards. The
' EsportaXLS variants ask for a file name, remove any existing file, mark numeric cells as Double,
' export, add pictures or a chart if asked, and offer to open the result. Most routines run under
' On Error Resume Next, so a failing step is skipped and the following ones still run.
Imports System.IO
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.XlsIO

Public Class Griglia

    ''' <summary>
    ''' Borders shared by the layout helpers; the numeric suffixes are the RGB gray level of each
    ''' colour.
    ''' </summary>
    Public Shared bordoGrigio192 As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(192, 192, 192))
    Public Shared bordoGrigio181 As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(181, 181, 181))
    Public Shared bordoGrigio205 As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(205, 205, 205))
    Public Shared bordoGrigio220 As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(220, 220, 220))
    Public Shared bordoGrigioChiaro As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(240, 240, 240))
    Public Shared bordoGrigio As New GridBorder(GridBorderStyle.Solid, Color.Silver)
    Public Shared bordoBianco As New GridBorder(GridBorderStyle.Solid, Color.White)
    Public Shared bordoGriglia As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(207, 214, 223))
    Public Shared bordoGriglia208 As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(208, 208, 208))
    Public Shared bordoHeader As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(144, 145, 146))
    ''' <summary>
    ''' Built once from Programma.fontNuovoTabelle when the class is first used, and shared by every
    ''' grid styled through initGriglia.
    ''' </summary>
    Public Shared fontTabella As New GridFontInfo(Programma.fontNuovoTabelle)
    ''' <summary>
    ''' Used only by the IntestazioneColonne overload that turns a body row into a header row.
    ''' </summary>
    Private Shared Bordo As New GridBorder(GridBorderStyle.Solid, Color.FromArgb(208, 208, 208))


    ''' <summary>
    ''' Applies the common look and behaviour to a grid: flat white headers with the table font,
    ''' white cells centred vertically, solid light gray lines, click-only controller, no drag of
    ''' rows or columns, and undo switched off. Each line runs under On Error Resume Next, so a base
    ''' style name the grid lacks skips only that line.
    ''' </summary>
    Public Shared Sub initGriglia(ByRef griglia As GridControl, ByVal coloreSpazioDietro As Color, ByVal ColoreIntestazione As BrushInfo)
        On Error Resume Next

        ColoreIntestazione = New BrushInfo(Color.FromArgb(255, 255, 255))
        griglia.OptimizeDrawBackground = False
        griglia.ThemesEnabled = True
        griglia.Properties.Buttons3D = False
        griglia.GridVisualStyles = GridVisualStyles.Office2016DarkGray


        ' Header, Row Header and Column Header get the same flat appearance, interior and font, so
        ' all header cells look alike.
        griglia.BaseStylesMap("Header").StyleInfo.CellAppearance = GridCellAppearance.Flat
        griglia.BaseStylesMap("Header").StyleInfo.Interior = ColoreIntestazione
        griglia.BaseStylesMap("Header").StyleInfo.Font = fontTabella
        griglia.BaseStylesMap("Header").StyleInfo.Font.Bold = False


        griglia.BaseStylesMap("Row Header").StyleInfo.CellAppearance = GridCellAppearance.Flat
        griglia.BaseStylesMap("Row Header").StyleInfo.HorizontalAlignment = GridHorizontalAlignment.Left
        griglia.BaseStylesMap("Row Header").StyleInfo.Interior = ColoreIntestazione
        griglia.BaseStylesMap("Row Header").StyleInfo.Font = fontTabella
        griglia.BaseStylesMap("Row Header").StyleInfo.Font.Bold = False

        griglia.BaseStylesMap("Column Header").StyleInfo.CellAppearance = GridCellAppearance.Flat
        griglia.BaseStylesMap("Column Header").StyleInfo.Interior = ColoreIntestazione
        griglia.BaseStylesMap("Column Header").StyleInfo.Font = fontTabella
        griglia.BaseStylesMap("Column Header").StyleInfo.Font.Bold = False

        griglia.BaseStylesMap("Standard").StyleInfo.Interior = New BrushInfo(Color.White)
        griglia.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
        griglia.BaseStylesMap("Standard").StyleInfo.Font.Bold = False
        griglia.BaseStylesMap("Standard").StyleInfo.Font = fontTabella

        ' After this loop every base style ends up with fontTabella, whatever was assigned to it
        ' above.
        For Each b As GridBaseStyle In griglia.BaseStylesMap
            b.StyleInfo.Font = fontTabella
        Next

        griglia.BackColor = Color.White

        griglia.VerticalThumbTrack = True
        griglia.HorizontalThumbTrack = True

        griglia.AlphaBlendSelectionColor = CostantiColori.VERDE_SCURO


        ' Row 0 headers are made bold and gray only when the grid already has rows; the same work
        ' is done on demand by IntestazioneColonne(griglia).
        If griglia.RowCount > 0 Then

            Dim cols As Integer = griglia.ColCount
            For ic = 1 To cols
                griglia(0, ic).Font.Bold = True
                griglia(0, ic).TextColor = Color.Gray
            Next
            griglia.RowStyles(0).BackColor = Color.White
            griglia.RowStyles(0).BackColor = Color.White
        End If

        griglia.Properties.GridLineColor = Color.FromArgb(220, 220, 220)
        griglia.Properties.FixedLinesColor = Color.FromArgb(144, 145, 146)
        griglia.Properties.BackgroundColor = Color.White
        griglia.DefaultGridBorderStyle = GridBorderStyle.Solid

        griglia(0, 0).Borders.Left = bordoHeader


        ' Only cell clicks are handled by the controller, and Enter moves the current cell down
        ' one row.
        griglia.ControllerOptions = GridControllerOptions.ClickCells
        griglia.AllowDragSelectedCols = False
        griglia.AllowDragSelectedRows = False

        griglia.EnterKeyBehavior = GridDirectionType.Down
        griglia.ListBoxSelectionMode = SelectionMode.One
        ' Undo is turned off on both the control and its model, so edits made by these helpers and
        ' by the user leave no command history.
        griglia.CommandStack.Enabled = False
        griglia.Model.CommandStack.Enabled = False
        griglia.Model.Options.WrapCellBehavior = GridWrapCellBehavior.WrapRow
        griglia.ShowDisabledGridAsGray = True
        griglia.AlphaBlendSelectionColor = Color.FromArgb(111, 187, 111)
        ' Editing starts on a double click, with the caret placed where the user clicked.
        griglia.ActivateCurrentCellBehavior = GridCellActivateAction.DblClickOnCell Or GridCellActivateAction.PositionCaret

        griglia.Font = New Font("Segoe ui", 9, FontStyle.Regular)

    End Sub

    ''' <summary>
    ''' Applies initGriglia with a light green background colour and a white header brush.
    ''' </summary>
    Public Shared Sub initGrigliaMetro(ByRef griglia As GridControl)

        initGriglia(griglia, Color.FromArgb(210, 234, 210), New BrushInfo(Color.White))
        Dim metroc As New GridMetroColors()
        metroc.HeaderColor.NormalColor = Color.White
        metroc.HeaderBottomBorderColor = Color.FromArgb(101, 189, 23)

    End Sub


    ''' <summary>
    ''' Sets the control height to the summed height of the visible rows 0..RowCount plus 20 px.
    ''' Example: rows 0 to 3 visible at 25 px each give h = 100 and Height = 120. While walking the
    ''' rows it also sets the left border of column 1 on each visible row and the top border of row
    ''' 1.
    ''' </summary>
    Public Shared Sub AutoSizeHeight(ByVal griglia As GridControl)
        On Error Resume Next

        Dim h = 0
        Dim i = griglia.RowCount


        ' The loop is inclusive because row indexes run from 0 (the header) to RowCount.
        For r = 0 To i

            If griglia.HideRows(r) Then
                Continue For
            Else
                h = h + griglia.RowHeights(r)

                griglia(r, 1).Borders.Left = bordoGrigio192

            End If

        Next

        ' In row 1, columns 1 and 2 get the darker 192 gray top border and columns from 3 on get
        ' the lighter 220 gray.
        For c = 1 To griglia.ColCount
            If c > 2 Then
                griglia(1, c).Borders.Top = bordoGrigio220
            Else
                griglia(1, c).Borders.Top = bordoGrigio192
            End If
        Next


        griglia.Height = h + 20

    End Sub

    ''' <summary>
    ''' Height counterpart of SettaLGriglia: the grid takes the height of its visible rows (row 0
    ''' only with column headers), up to finoAllaRiga when it is not -1, plus the scrollbar.
    ''' </summary>
    Public Shared Sub SettaHGriglia(ByVal griglia As GridControl, Optional ByVal conScrollBar As Boolean = True, Optional ByVal finoAllaRiga As Integer = -1)
        On Error Resume Next
        Dim h As Single
        For ir = 0 To griglia.RowCount
            ' Example: with column headers shown, rows 0 to 4 at 20 px each and finoAllaRiga = 2,
            ' rows 0, 1 and 2 count, giving 60 plus the scrollbar height.
            If ir = 0 AndAlso Not griglia.Properties.ColHeaders Then Continue For
            If Not griglia.HideRows(ir) AndAlso (finoAllaRiga = -1 OrElse ir <= finoAllaRiga) Then h += griglia.RowHeights(ir)
        Next
        griglia.Height = h + If(conScrollBar, SystemInformation.HorizontalScrollBarHeight, 0)
    End Sub

    ''' <summary>
    ''' Sets the control width to the summed width of the visible columns, counting column 0 only
    ''' when row headers are shown and stopping at finoAllaColonna unless it is -1, then adds the
    ''' vertical scrollbar width. The grid line colour is also set to the 208 gray.
    ''' </summary>
    Public Shared Sub SettaLGriglia(ByVal griglia As GridControl, Optional ByVal finoAllaColonna As Integer = -1)
        On Error Resume Next

        Dim w As Single

        For ic = 0 To griglia.ColCount
            If ic = 0 AndAlso Not griglia.Properties.RowHeaders Then
                Continue For
            End If
            If griglia.HideCols(ic) = False Then
                ' And binds tighter than Or, so this reads as (a limit is set and ic is within it)
                ' or no limit is set.
                If Not finoAllaColonna = -1 And ic <= finoAllaColonna Or finoAllaColonna = -1 Then
                    w = w + griglia.ColWidths(ic)
                End If
            End If
        Next

        griglia.Width = w + SystemInformation.VerticalScrollBarWidth

        griglia.Properties.GridLineColor = Color.FromArgb(208, 208, 208)

    End Sub

    ''' <summary>
    ''' Stretches one column, colonnaMobile, to fill whatever width the control has left. With
    ''' usaLoSpazio, the control is first widened to the parent width minus its Left and 10 px,
    ''' capped at MaxWidth when that is positive. The widths of every other visible column and of
    ''' the scrollbar are then taken off the control width; the rest, raised to lMinima when that is
    ''' set, becomes the width of colonnaMobile.
    ''' </summary>
    Public Shared Sub SettaLGriglia(ByVal griglia As GridControl, ByVal colonnaMobile As Integer, ByVal usaLoSpazio As Boolean, Optional ByVal MaxWidth As Single = 0, Optional ByVal lMinima As Single = 0)
        On Error Resume Next

        Dim w As Single


        If usaLoSpazio Then

            w = (griglia.Parent.Width - griglia.Left - 10)
            If MaxWidth > 0 Then


                If w > MaxWidth Then
                    w = MaxWidth
                End If

            End If
            griglia.Width = w
        End If

        ' w is reused here as the sum of the fixed columns.
        w = 0

        For ic = 0 To griglia.ColCount
            If ic = 0 AndAlso Not griglia.Properties.RowHeaders Then
                Continue For
            End If
            If griglia.HideCols(ic) = False And Not ic = colonnaMobile Then
                w = w + griglia.ColWidths(ic)
            End If
        Next

        w = w + SystemInformation.VerticalScrollBarWidth
        ' Example: Width 500, other columns 100 and 150, scrollbar 17 give 500 - 267 = 233 for the
        ' stretched column.
        w = griglia.Width - w

        If lMinima > 0 Then
            If w < lMinima Then w = lMinima
        End If
        ' A remainder of zero or less leaves the column width as it was.
        If w > 0 Then
            griglia.ColWidths(colonnaMobile) = w
        End If

    End Sub

    ''' <summary>
    ''' True only for the navigation keys listed: arrows, Tab, Enter, End, and PageUp/PageDown
    ''' (Keys.Prior and Keys.Next). Home is not among them. Because the Select Case compares the
    ''' whole value, a key combined with modifier bits matches no case and returns False.
    ''' </summary>
    Public Shared Function IsKeyPermesso(ByVal k As Keys) As Boolean
        On Error Resume Next


        Select Case k
            Case Keys.Down, Keys.Left, Keys.Next, Keys.Prior, Keys.Right, Keys.Tab, Keys.Up, Keys.Enter, Keys.End

                Return True

            Case Else

                Return False

        End Select


    End Function

    ''' <summary>
    ''' Tells whether a key message is Ctrl+V: the message must not be handled yet (Result zero),
    ''' Control must be held according to Control.ModifierKeys at the time of the call, and WParam
    ''' must equal the V key code. The message kind is not checked here, so only key messages should
    ''' be passed in.
    ''' </summary>
    Public Shared Function IsControlV(ByVal msg As Message) As Boolean
        On Error Resume Next

        If msg.Result.ToInt32() <> 0 Then Return False

        If (Control.ModifierKeys And Keys.Control) = 0 Then Return False

        Return CInt(msg.WParam) = CInt(Keys.V)


    End Function


    ''' <summary>
    ''' Returns a DataTable named "Clipboard". When the clipboard has no text, the table has no
    ''' columns and no rows. When a CSV format is also present, the text becomes a grid of cells;
    ''' otherwise it becomes one column and one row holding the whole text.
    ''' </summary>
    Public Shared Function GetClipboardDataTable() As DataTable
        On Error Resume Next

        Dim loData As DataTable = New DataTable("Clipboard")


        Dim idClipData As DataObject = Clipboard.GetDataObject

        If idClipData.ContainsText Then

            Dim testoClip As String = idClipData.GetText
            If idClipData.GetDataPresent(DataFormats.CommaSeparatedValue) Then

                ' A CSV format on the clipboard is taken as the sign of tabular data. The text
                ' itself is read tab-separated, with lines split on line breaks; the break that ends
                ' the last line opens no row. The first line fixes the column count.
                Dim lcDataLines() As String = testoClip.Split(New String() {ControlChars.CrLf, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.None)
                If lcDataLines.Length > 1 AndAlso lcDataLines(lcDataLines.Length - 1) = "" Then ReDim Preserve lcDataLines(lcDataLines.Length - 2)
                ' Example: "a<Tab>b<CrLf>c<Tab>d<CrLf>" gives lines "a<Tab>b", "c<Tab>d" and a
                ' trailing "" that is dropped, so the result is 2 columns and 2 rows.
                Dim col As Integer = (CType(lcDataLines(0), String)).Split(New Char() {ControlChars.Tab}).Length
                For i As Integer = 0 To col - 1
                    loData.Columns.Add()
                Next

                For i = 0 To lcDataLines.Length - 1
                    Dim row As DataRow = loData.NewRow()
                    row.ItemArray = CType(lcDataLines(i), String).Split(New Char() {ControlChars.Tab})
                    loData.Rows.Add(row)
                Next

            Else

                ' Plain text with no CSV format goes whole into a single cell.
                loData.Columns.Add()
                Dim row As DataRow = loData.NewRow()
                row.Item(0) = testoClip
                loData.Rows.Add(row)

            End If

        End If


        idClipData = Nothing

        Return loData

    End Function

    ''' <summary>
    ''' Makes the column headers in row 0 (columns 1..ColCount) bold and gray on a white row. Unlike
    ''' the same block in initGriglia, this runs even when the grid has no rows.
    ''' </summary>
    Public Shared Sub IntestazioneColonne(ByRef griglia As GridControl)
        On Error Resume Next

        Dim cols As Integer = griglia.ColCount
        For ic = 1 To cols
            griglia(0, ic).Font.Bold = True
            griglia(0, ic).TextColor = Color.Gray
        Next
        griglia.RowStyles(0).BackColor = Color.White
        griglia.RowStyles(0).BackColor = Color.White


    End Sub

    ''' <summary>
    ''' Replaces the text of every body cell (rows and columns from 1) that IsNumeric accepts with
    ''' "Demo". IsNumeric follows the current culture, so numbers in that culture's format count as
    ''' well. Headers and text cells stay unchanged.
    ''' </summary>
    Public Shared Sub ValoriDemo(ByRef griglia As GridControl)
        On Error Resume Next
        Dim rows As Integer = griglia.RowCount
        For ir = 1 To rows
            Dim cols As Integer = griglia.ColCount
            For ic = 1 To cols
                If IsNumeric(griglia(ir, ic).Text) Then
                    griglia(ir, ic).Text = "Demo"
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Turns a body row into a header row. Empty cells are skipped. Every cell with text becomes a
    ''' Header cell that is bold, gray and centred, with a top border and a white background. Column
    ''' 1 also gets a left border, but only when it has text.
    ''' </summary>
    Public Shared Sub IntestazioneColonne(ByRef griglia As GridControl, ByVal riga As Integer)
        On Error Resume Next
        Dim cols As Integer = griglia.ColCount
        For ic = 1 To cols
            If griglia(riga, ic).Text = "" Then Continue For
            If ic = 1 Then
                griglia(riga, 1).Borders.Left = Bordo
            End If
            griglia(riga, ic).CellType = GridCellTypeName.Header
            griglia(riga, ic).Font.Bold = True
            griglia(riga, ic).TextColor = Color.Gray
            griglia(riga, ic).HorizontalAlignment = GridHorizontalAlignment.Center
            griglia(riga, ic).Borders.Top = Bordo
            griglia(riga, ic).BackColor = Color.White
        Next

    End Sub


    ''' <summary>
    ''' Makes the row headers in column 0 (rows 1..RowCount) bold and gray on a white column, but
    ''' only when the grid has at least one column.
    ''' </summary>
    Public Shared Sub IntestazioneRighe(ByRef griglia As GridControl)
        On Error Resume Next

        If griglia.ColCount > 0 Then
            Dim rows As Integer = griglia.RowCount
            For ic = 1 To rows
                griglia(ic, 0).Font.Bold = True
                griglia(ic, 0).TextColor = Color.Gray
            Next
            griglia.ColStyles(0).BackColor = Color.White
            griglia.ColStyles(0).BackColor = Color.White

        End If

    End Sub


    ''' <summary>
    ''' These three change the Standard base style, so they affect every cell that sets no alignment
    ''' of its own; cells that SettaCampiNumerici right-aligns keep their own setting.
    ''' </summary>
    Public Shared Sub GrigliaDefaultAlignRight(ByRef griglia As GridControl)

        griglia.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
        griglia.BaseStylesMap("Standard").StyleInfo.HorizontalAlignment = GridHorizontalAlignment.Right


    End Sub

    Public Shared Sub GrigliaDefaultAlignLeft(ByRef griglia As GridControl)

        griglia.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
        griglia.BaseStylesMap("Standard").StyleInfo.HorizontalAlignment = GridHorizontalAlignment.Left


    End Sub


    Public Shared Sub GrigliaDefaultAlignCenter(ByRef griglia As GridControl)
        griglia.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
        griglia.BaseStylesMap("Standard").StyleInfo.HorizontalAlignment = GridHorizontalAlignment.Center
    End Sub

    ''' <summary>
    ''' Makes the first NRighe rows header rows and freezes them, so they stay in view while the
    ''' grid scrolls.
    ''' </summary>
    Public Shared Sub PreparaIntestazione(ByRef griglia As GridControl, ByVal NRighe As Integer)
        griglia.Rows.HeaderCount = NRighe
        griglia.Rows.FrozenCount = NRighe

    End Sub


    ''' <summary>
    ''' Clears the content and style of every cell, then drops any custom column widths and row
    ''' heights. RowCount and ColCount are left as they are.
    ''' </summary>
    Public Shared Sub PulisciGriglia(ByRef griglia As GridControl)

        griglia.Model.ClearCells(GridRangeInfo.Table(), True)

        griglia.ResetColWidthEntries()
        griglia.ResetRowHeightEntries()


    End Sub

    ''' <summary>
    ''' Shows a save dialog that starts in Programma.Folder_Progetti with nomefile suggested. With
    ''' NonChiedereNome, both the dialog and the open question are skipped: nomefile is used as
    ''' given and the file is opened straight away. The existing file is not deleted first;
    ''' OverwritePrompt only applies when the dialog is shown.
    ''' </summary>
    Public Shared Sub EsportaXLS(ByVal griglia As GridControl, ByVal nomefile As String, ByVal cartella As String, Optional ByVal NonChiedereNome As Boolean = False, Optional ByVal AutoSizeCol As Boolean = True)
        On Error Resume Next


        Dim sfd As New SaveFileDialog()

        sfd.Filter = My.Resources.File_Excel_compatibile_xls_xls
        sfd.FileName = nomefile
        sfd.OverwritePrompt = True
        sfd.Title = My.Resources.Esporta_in_formato_Excel_compa
        sfd.InitialDirectory = Programma.Folder_Progetti


        If NonChiedereNome OrElse sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Numeric-looking cells are marked as Double before conversion so the converter sees
            ' them as numbers.
            SettaCampiNumerici(griglia)
            Dim gcev As New GridExcelConverterControl

            gcev.ExportStyle = True
            gcev.AutoFitColumns = AutoSizeCol
            gcev.ExportBorders = True
            ' The converter works through the grid's active view, so the grid itself is assigned
            ' when it has none.
            If griglia.ActiveGridView Is Nothing Then
                griglia.ActiveGridView = griglia
            End If
            ' Here the covered ranges stay in place and only row headers are requested, unlike the
            ' GridToExcel helper below.
            gcev.GridToExcel(griglia.Model, sfd.FileName, ConverterOptions.RowHeaders)

            ' The file's existence is taken as the sign that export succeeded; when a step fails
            ' silently and no file appears, no question is asked.
            If File.Exists(sfd.FileName) Then
                If NonChiedereNome OrElse MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    System.Diagnostics.Process.Start(sfd.FileName)
                End If

            End If
        End If

        sfd.Dispose()
        sfd = Nothing



    End Sub

    ''' <summary>
    ''' Appends a row (riga is ByRef, so the caller's counter advances too) and covers columns
    ''' DAcolonna..Acolonna. It writes a bold 10 pt title aligned bottom-left in a 25 px row. With
    ''' rigaVuota, a further empty row follows and riga ends on it. Example: riga = 4 puts the title
    ''' in row 5 and returns 6.
    ''' </summary>
    Public Shared Sub Titolo_Verde(ByVal griglia As GridControl, ByVal descrizione As String, ByRef riga As Integer, ByVal DAcolonna As Integer, ByVal Acolonna As Integer, Optional ByVal rigaVuota As Boolean = True)
        On Error Resume Next
        AggiungiRiga(griglia, riga)
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, DAcolonna, riga, Acolonna))

        ' FloatCellsMode is a grid-wide setting, so calling this changes float behaviour for the
        ' whole grid.
        griglia.FloatCellsMode = GridFloatCellsMode.OnTyping


        griglia(riga, DAcolonna).Text = descrizione
        griglia(riga, DAcolonna).Font.Bold = True
        griglia(riga, DAcolonna).Font.Size = 10
        griglia(riga, DAcolonna).HorizontalAlignment = GridHorizontalAlignment.Left

        griglia.RowHeights(riga) = 25
        griglia(riga, DAcolonna).VerticalAlignment = GridVerticalAlignment.Bottom


        If rigaVuota Then
            AggiungiRiga(griglia, riga)
        End If

    End Sub

    ''' <summary>
    ''' Same layout as Titolo_Verde at 10 pt, but not bold and without bottom alignment.
    ''' aggiungiSpazio hands riga on to AggiungiRigaPiccola.
    ''' </summary>
    Public Shared Sub Titolo_ConRettangolo(ByVal griglia As GridControl, ByVal descrizione As String, ByRef riga As Integer, ByVal DAcolonna As Integer, ByVal Acolonna As Integer, ByVal aggiungiSpazio As Boolean)
        On Error Resume Next
        AggiungiRiga(griglia, riga)
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, DAcolonna, riga, Acolonna))


        griglia(riga, DAcolonna).Font.Size = 10
        griglia(riga, DAcolonna).Text = descrizione
        griglia(riga, DAcolonna).HorizontalAlignment = GridHorizontalAlignment.Left


        griglia.RowHeights(riga) = 25

        If aggiungiSpazio Then
            AggiungiRigaPiccola(griglia, riga)
        End If

    End Sub

    ''' <summary>
    ''' Like Titolo_ConRettangolo but keeps the default font size.
    ''' </summary>
    Public Shared Sub Titolo_SenzaRettangolo(ByVal griglia As GridControl, ByVal descrizione As String, ByRef riga As Integer, ByVal DAcolonna As Integer, ByVal Acolonna As Integer, ByVal aggiungiSpazio As Boolean)
        On Error Resume Next
        AggiungiRiga(griglia, riga)
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, DAcolonna, riga, Acolonna))


        griglia(riga, DAcolonna).Text = descrizione
        griglia(riga, DAcolonna).HorizontalAlignment = GridHorizontalAlignment.Left


        griglia.RowHeights(riga) = 25

        If aggiungiSpazio Then
            AggiungiRigaPiccola(griglia, riga)
        End If

    End Sub

    ''' <summary>
    ''' Writes italic text across columns DAcolonna..Acolonna, either on a newly appended row
    ''' (suNuovaRiga) or on the current riga. The row is then resized to fit its covered cells, so
    ''' long wrapped text shows in full.
    ''' </summary>
    Public Shared Sub Commento_Libero(ByVal griglia As GridControl, ByVal commento As String, ByRef riga As Integer, ByVal DAcolonna As Integer, ByVal Acolonna As Integer, ByVal suNuovaRiga As Boolean)
        On Error Resume Next
        If suNuovaRiga Then
            AggiungiRiga(griglia, riga)
        End If

        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, DAcolonna, riga, Acolonna))

        griglia(riga, DAcolonna).Text = commento
        griglia(riga, DAcolonna).Font.Italic = True


        griglia(riga, DAcolonna).HorizontalAlignment = GridHorizontalAlignment.Left


        griglia.Model.RowHeights.ResizeToFit(GridRangeInfo.Row(riga), GridResizeToFitOptions.ResizeCoveredCells)


    End Sub

    ''' <summary>
    ''' Appends a row and covers columns 2..Acolonna, leaving column 1 as a separate cell.
    ''' </summary>
    Public Shared Sub AggiungiRigaVuota(ByVal griglia As GridControl, ByRef riga As Integer, ByVal Acolonna As Integer)
        On Error Resume Next
        AggiungiRiga(griglia, riga)
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 2, riga, Acolonna))

    End Sub

    ''' <summary>
    ''' Decrements the shared counter and shrinks RowCount to match, which drops the last row.
    ''' </summary>
    Public Shared Sub TogliRiga(ByVal griglia As GridControl, ByRef nRow As Integer)
        nRow = nRow - 1
        griglia.RowCount = nRow

    End Sub
    ''' <summary>
    ''' The counter is both the index of the last row and the RowCount, because body rows start at
    ''' 1. Each new row is 25 px high.
    ''' </summary>
    Public Shared Sub AggiungiRiga(ByVal griglia As GridControl, ByRef nRow As Integer)

        nRow = nRow + 1
        griglia.RowCount = nRow
        griglia.RowHeights(nRow) = 25

    End Sub

    Public Shared Sub AggiungiRigaPiccola(ByVal griglia As GridControl, ByRef nRow As Integer)

    End Sub

    Public Shared Sub RigaSinistraGrigioScuro(ByVal griglia As GridControl, ByVal nRow As Integer, ByVal nCol As Integer)

    End Sub

    Public Shared Sub RigaDestraGrigioScuro(ByVal griglia As GridControl, ByVal nRow As Integer, ByVal nCol As Integer)

    End Sub

    ''' <summary>
    ''' Draws a medium-weight silver line under the given cell.
    ''' </summary>
    Public Shared Sub RigaSottoGrigioScuro(ByVal griglia As GridControl, ByVal nRow As Integer, ByVal nCol As Integer)
        griglia.Item(nRow, nCol).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Medium)
    End Sub

    Public Shared Sub RigaSopraGrigioScuro(ByVal griglia As GridControl, ByVal nRow As Integer, ByVal nCol As Integer)

    End Sub

    Public Shared Sub RiempimentoGrigioChiaro(ByVal griglia As GridControl, ByVal nRow As Integer, ByVal nCol As Integer)
    End Sub

    ''' <summary>
    ''' Sets the background of a single cell.
    ''' </summary>
    Public Shared Sub Riempimento(ByVal griglia As GridControl, ByVal nRow As Integer, ByVal nCol As Integer, ByVal colore As Color)
        griglia.Item(nRow, nCol).BackColor = colore
    End Sub

    Public Shared Sub RigaSottoGrigia(ByVal griglia As GridControl, ByVal nRow As Integer, ByVal nCol As Integer)

    End Sub

    Public Shared Sub RigaDestraGrigia(ByVal griglia As GridControl, ByVal nRow As Integer, ByVal nCol As Integer)

    End Sub

    ''' <summary>
    ''' Gives every body cell whose text IsNumeric accepts the Double value type and right
    ''' alignment; other cells are untouched. The change stays on the grid after export.
    ''' </summary>
    Public Shared Sub SettaCampiNumerici(ByVal griglia As GridControl)
        On Error Resume Next

        Dim rows As Integer = griglia.RowCount
        For ir = 1 To rows
            Dim cols As Integer = griglia.ColCount
            For ic = 1 To cols


                If IsNumeric(griglia(ir, ic).Text) Then
                    griglia(ir, ic).CellValueType = GetType(Double)
                    griglia(ir, ic).HorizontalAlignment = GridHorizontalAlignment.Right
                Else

                End If


            Next
        Next


    End Sub


    ''' <summary>
    ''' Runs after the workbook file has been written and inserts the image of each PictureBox cell
    ''' into its first sheet. Stretch and Zoom images go through a temporary PNG, are reframed to
    ''' the column width by Strumenti.Immagini.CaricaImmagineInFrame2 and are inserted from that
    ''' file. Other size modes insert the Image object at its own pixel size. Each insertion opens
    ''' and saves the workbook again, and the temporary PNG is deleted at the end.
    ''' </summary>
    Public Shared Sub SettaCampiPictureBox(ByVal griglia As GridControl, ByVal filename As String)
        On Error Resume Next
        Dim TempImgFile As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "TempImgGriglia.png")

        For Each cel As GridCellInfo In griglia.GridCells
            If cel.StyleInfo.CellType = "PictureBox" Then
                Dim objProperties As New PictureBoxStyleProperties(cel.StyleInfo)
                If objProperties.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage OrElse _
                    objProperties.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom Then

                    ' The same temporary path is overwritten for each picture cell; this is safe
                    ' because each insertion completes before the next save.
                    objProperties.Image.Save(TempImgFile, Imaging.ImageFormat.Png)
                    Dim immagine = Strumenti.Immagini.CaricaImmagineInFrame2(TempImgFile, griglia.Model.ColWidths.GetSize(cel.Col))
                    immagine.Save(TempImgFile, Imaging.ImageFormat.Png)
                    immagine.Dispose()
                    immagine = Nothing

                    EsportaImmagineInExcel(filename, TempImgFile, cel.Row + 1, cel.Col + 1)
                Else
                    EsportaImmagineInExcel(filename, objProperties.Image, cel.Row, cel.Col)
                End If
            End If
        Next

        If System.IO.File.Exists(TempImgFile) Then
            System.IO.File.Delete(TempImgFile)
        End If

    End Sub

    ''' <summary>
    ''' Opens an existing workbook with XlsIO, adds the picture file at the given 1-based row and
    ''' column of the first worksheet, and saves it in place. A missing image file leaves the
    ''' workbook untouched.
    ''' </summary>
    Public Shared Sub EsportaImmagineInExcel(ByVal fileExcel As String, ByVal fileImmagine As String, Optional ByVal riga As Integer = 1, Optional ByVal colonna As Integer = 1)
        On Error Resume Next

        If Not IO.File.Exists(fileImmagine) Then Exit Sub

        Dim excelEngine As ExcelEngine = New ExcelEngine()
        Dim application As IApplication = excelEngine.Excel
        Dim workbook As IWorkbook = application.Workbooks.Open(fileExcel, ExcelOpenType.Automatic)
        Dim sheet As IWorksheet = workbook.Worksheets(0)

        sheet.Pictures.AddPicture(riga, colonna, fileImmagine)

        workbook.Save()

        sheet = Nothing
        workbook.Close()
        workbook = Nothing
        application = Nothing
        excelEngine.Dispose()

    End Sub

    ''' <summary>
    ''' Same as the file-based overload, but takes an in-memory Image and sizes the inserted picture
    ''' to the image's pixel width and height.
    ''' </summary>
    Public Shared Sub EsportaImmagineInExcel(ByVal fileExcel As String, ByVal fileImmagine As Image, Optional ByVal riga As Integer = 1, Optional ByVal colonna As Integer = 1)
        On Error Resume Next

        If fileImmagine Is Nothing Then Exit Sub

        Dim excelEngine As ExcelEngine = New ExcelEngine()

        Dim application As IApplication = excelEngine.Excel
        Dim workbook As IWorkbook = application.Workbooks.Open(fileExcel, ExcelOpenType.Automatic)
        Dim sheet As IWorksheet = workbook.Worksheets(0)

        Dim imagedPic = sheet.Pictures.AddPicture(riga, colonna, fileImmagine)
        imagedPic.Width = fileImmagine.Width
        imagedPic.Height = fileImmagine.Height

        workbook.Save()

        sheet = Nothing
        workbook.Close()
        workbook = Nothing
        application = Nothing
        excelEngine.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the grid model to a file. The covered ranges are copied aside and removed before
    ''' conversion, so the sheet receives unmerged cells, and are then added back, so the on-screen
    ''' grid keeps its merges. By default both row and column headers are exported; image controls
    ''' whether pictures are exported.
    ''' </summary>
    Public Shared Sub GridToExcel(ByVal griglia As GridControl, ByVal filename As String, Optional ByVal converterOptions As ConverterOptions = ConverterOptions.RowHeaders Or ConverterOptions.ColumnHeaders, Optional ByVal image As Boolean = True)
        On Error Resume Next
        Dim gctr As New GridExcelConverterControl
        gctr.ExportStyle = True
        gctr.ExportImage = image

        If griglia.ActiveGridView Is Nothing Then
            griglia.ActiveGridView = griglia
        End If


        ' rangeInf starts with one empty slot and is resized only when there are ranges to keep.
        Dim reset As Boolean = False, rangeInf(0) As GridRangeInfo
        If griglia.Model.CoveredRanges.Ranges.Count > 0 Then
            reset = True
            ReDim rangeInf(griglia.Model.CoveredRanges.Ranges.Count - 1)
            griglia.Model.CoveredRanges.Ranges.CopyTo(rangeInf, 0)
            griglia.Model.ResetCoveredRanges()
        End If


        gctr.GridToExcel(griglia.Model, filename, converterOptions)


        If reset Then griglia.Model.CoveredRanges.AddRange(rangeInf)

        gctr = Nothing
    End Sub

    ''' <summary>
    ''' Writes into a worksheet the caller already holds, with the same lift-and-restore of the
    ''' covered ranges. When either kind of header is shown, both row and column headers are
    ''' exported; otherwise only the Visible option is used.
    ''' </summary>
    Public Shared Sub GridToExcel(ByVal griglia As GridControl, ByVal sheet As IWorksheet)
        On Error Resume Next
        Dim gctr As New GridExcelConverterControl

        If griglia.ActiveGridView Is Nothing Then
            griglia.ActiveGridView = griglia
        End If


        Dim reset As Boolean = False, rangeInf(0) As GridRangeInfo
        If griglia.Model.CoveredRanges.Ranges.Count > 0 Then
            reset = True
            ReDim rangeInf(griglia.Model.CoveredRanges.Ranges.Count - 1)
            griglia.Model.CoveredRanges.Ranges.CopyTo(rangeInf, 0)
            griglia.Model.ResetCoveredRanges()
        End If

        If griglia.ShowColumnHeaders OrElse griglia.ShowRowHeaders Then
            gctr.GridToExcel(griglia.Model, sheet, ConverterOptions.RowHeaders Or ConverterOptions.ColumnHeaders)
        Else
            gctr.GridToExcel(griglia.Model, sheet, ConverterOptions.Visible)
        End If

        If reset Then griglia.Model.CoveredRanges.AddRange(rangeInf)

        gctr = Nothing
    End Sub
    ''' <summary>
    ''' Stacks several grids vertically into grigliaFinale through the system clipboard, which
    ''' replaces whatever the clipboard held. The column count is that of the widest source, and
    ''' each block is followed by one blank row. Example: sources of 3 and 2 rows land at rows 1–3
    ''' and 5–6, and RowCount ends at 7. There is no On Error here, so a failure propagates to the
    ''' caller.
    ''' </summary>
    Public Shared Sub UnisciGriglie(ByVal grigliaFinale As GridControl, ByVal ParamArray griglie() As GridControl)

        Dim r As Integer = 1

        grigliaFinale.RowCount = 0

        Dim maxCols As Integer
        For i = 0 To griglie.Length - 1
            maxCols = Math.Max(griglie(i).ColCount, maxCols)
        Next
        grigliaFinale.ColCount = maxCols

        grigliaFinale.CurrentCell.MoveTo(1, 1)

        For i As Integer = 0 To griglie.Length - 1

            grigliaFinale.RowCount += griglie(i).RowCount

            Dim infos As New GridRangeInfoList()

            infos.Add(GridRangeInfo.Cells(1, 1, griglie(i).RowCount, griglie(i).ColCount))

            griglie(i).Model.CutPaste.CopyCellsToClipboard(infos, True)

            ' Paste goes to the current cell, so it is moved to the first row of each block before
            ' pasting.
            grigliaFinale.CurrentCell.MoveTo(r, 1)
            grigliaFinale.Model.CutPaste.Paste()

            r += griglie(i).RowCount
            r += 1
            grigliaFinale.RowCount += 1
        Next


    End Sub


    ''' <summary>
    ''' Export with a save dialog. A Nothing grid only shows a message. An empty filename suggests
    ''' Griglia.xls in the project folder, and the dialog opens in that file's folder. After OK, any
    ''' existing file is deleted, and the routine stops if it is still there. It then optionally
    ''' marks numeric cells, exports, adds PictureBox images, and asks whether to open the file.
    ''' </summary>
    Public Shared Sub EsportaXLS(ByVal griglia As GridControl, ByVal filename As String, Optional ByVal checkPictureBox As Boolean = False, Optional ByVal abilitaSettaCampiNumerici As Boolean = True, Optional ByVal converterOptions As ConverterOptions = ConverterOptions.RowHeaders Or ConverterOptions.ColumnHeaders)
        On Error Resume Next

        If griglia Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_tabella_da_espor, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If String.IsNullOrEmpty(filename) Then
            filename = IO.Path.Combine(Programma.Folder_Progetti, "Griglia.xls")
        End If

        Using sfd As New SaveFileDialog()
            sfd.Filter = My.Resources.File_Excel_compatibile_xls_xls
            sfd.FileName = IO.Path.GetFileName(filename)
            sfd.OverwritePrompt = True
            sfd.Title = My.Resources.Esporta_in_formato_Excel_compa
            sfd.InitialDirectory = IO.Path.GetDirectoryName(filename)

            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' Deleting first means a file found after export can only be the new one; if the
                ' delete fails silently, the check below ends the routine.
                If System.IO.File.Exists(sfd.FileName) Then
                    System.IO.File.Delete(sfd.FileName)
                End If
                If System.IO.File.Exists(sfd.FileName) Then Exit Sub

                If abilitaSettaCampiNumerici Then
                    SettaCampiNumerici(griglia)
                End If

                GridToExcel(griglia, sfd.FileName, converterOptions)


                If File.Exists(sfd.FileName) Then

                    If checkPictureBox = True Then
                        SettaCampiPictureBox(griglia, sfd.FileName)
                    End If

                    If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        System.Diagnostics.Process.Start(sfd.FileName)
                    End If

                End If
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Same flow as EsportaXLS, but it always marks numeric cells and uses the default header
    ''' options. After export it places the chart with chart.EsportaInExcel at riga/colonna and
    ''' removes the chart's PNG file if one is left.
    ''' </summary>
    Public Shared Sub EsportaXLS_conGrafico(ByVal griglia As GridControl, ByVal filename As String, ByVal chart As Chart.ctrChartJS, Optional ByVal riga As Integer = 1, Optional ByVal colonna As Integer = 1, Optional ByVal faiScreen As Boolean = True)
        On Error Resume Next

        If griglia Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_tabella_da_espor, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If String.IsNullOrEmpty(filename) Then
            filename = IO.Path.Combine(Programma.Folder_Progetti, "Griglia.xls")
        End If

        Using sfd As New SaveFileDialog()
            sfd.Filter = My.Resources.File_Excel_compatibile_xls_xls
            sfd.FileName = IO.Path.GetFileName(filename)
            sfd.OverwritePrompt = True
            sfd.Title = My.Resources.Esporta_in_formato_Excel_compa
            sfd.InitialDirectory = IO.Path.GetDirectoryName(filename)

            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then

                If System.IO.File.Exists(sfd.FileName) Then
                    System.IO.File.Delete(sfd.FileName)
                End If
                If System.IO.File.Exists(sfd.FileName) Then Exit Sub

                SettaCampiNumerici(griglia)

                GridToExcel(griglia, sfd.FileName)


                If File.Exists(sfd.FileName) Then

                    If Not chart Is Nothing Then
                        chart.EsportaInExcel(sfd.FileName, riga, colonna, faiScreen)

                        If IO.File.Exists(chart.NomePNG) Then
                            IO.File.Delete(chart.NomePNG)
                        End If

                    End If

                    If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        System.Diagnostics.Process.Start(sfd.FileName)
                    End If

                End If
            End If
        End Using


    End Sub


    ''' <summary>
    ''' Turns off frame and line printing on the model (these settings stay on the grid afterwards).
    ''' It then shows a landscape, wide-margin preview with the columns scaled to fit the page
    ''' width.
    ''' </summary>
    Public Shared Sub Stampa(ByVal griglia As GridControl)
        On Error Resume Next

        griglia.Model.Properties.PrintFrame = False
        griglia.Model.Properties.PrintHorzLines = False
        griglia.Model.Properties.PrintVertLines = False


        Using gpd As New GridPrintDocumentAdv(griglia)
            gpd.ScaleColumnsToFitPage = True


            Using printPreviewDialog1 As New PrintPreviewDialogSelectPrinter()

                printPreviewDialog1.Document = gpd
                printPreviewDialog1.OrientamentoDocumento = PrintPreviewDialogSelectPrinter.Orientamento.Orizzontale
                printPreviewDialog1.MarginiDocumento = PrintPreviewDialogSelectPrinter.Margini.Largo
                printPreviewDialog1.ShowDialog()

            End Using


        End Using
    End Sub


    ''' <summary>
    ''' The title of a grid that holds only its title (one row, the text in its last column, as 021's hourly statistics
    ''' lay it out): the title is written anew in row 1, in bold as the other green titles.
    ''' </summary>
    Public Shared Sub Titolo_Verde(ByVal griglia As GridControl, ByVal descrizione As String)
        On Error Resume Next
        ' RowCount only grows here; a grid that already has rows keeps them all.
        If griglia.RowCount < 1 Then griglia.RowCount = 1
        Dim colonna As Integer = griglia.ColCount
        griglia(1, colonna).Text = descrizione
        griglia(1, colonna).Font.Bold = True
        griglia(1, colonna).Font.Size = 10
        griglia(1, colonna).HorizontalAlignment = GridHorizontalAlignment.Left
        griglia.RowHeights(1) = 25
        griglia(1, colonna).VerticalAlignment = GridVerticalAlignment.Bottom
    End Sub

End Class
