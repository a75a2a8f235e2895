' A user control that shows two Syncfusion grids in one split container: a calculation grid
' (GridCalcolo) in the top panel and a list of calculation problems (GridErrori) in the bottom
' panel. MostraErroriCalcolo clears the problem grid, fills it from the XML problem store for the
' current building, can replace that content with one generic error, and then expands or collapses
' the bottom panel. Problem cells keep routing strings in their Tag. Tags that contain "|" go to
' the host through GoToPos, and any other non-empty Tag goes to Process.Start. Control resizes,
' splitter moves and panel toggles all call Aggiorna, which recomputes the column widths of both
' grids. pCiSonoErrori is cleared on each MostraErroriCalcolo call and set while grave entries are
' written.
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports DevComponents.DotNetBar

Public Class ctrIndiciERendimenti
    ''' <summary>
    ''' Raised only by GridCalcolo_CellButtonClicked. The first argument is always empty, and the
    ''' second is the integer read from the clicked button cell's Tag.
    ''' </summary>
    Public Event RicaricaRisultati(GUIDUI As String, daNrCert As Integer)
    ''' <summary>
    ''' Carries a pipe-separated Tag from column 2 of the problem grid. Both GridErrori click
    ''' handlers raise it.
    ''' </summary>
    Public Event GoToPos(parametri As String)
    ''' <summary>
    ''' Cleared at the start of MostraErroriCalcolo. It becomes True only when a grave entry or a
    ''' generic error is written, so a grid that holds only warnings leaves it False.
    ''' </summary>
    Private pCiSonoErrori As Boolean
    Public ReadOnly Property CiSonoErrori() As Boolean
        Get
            Return pCiSonoErrori
        End Get
    End Property

    ''' <summary>
    ''' Small font used for the two legend rows (3 and 4) of the problem grid header.
    ''' </summary>
    Private pf As Font
    Private ctrInfoWarnErr As ctrInfoWarningErrori
    Public Sub New()
        ' pf is read before InitializeComponent. initForm runs afterwards because it touches the
        ' designer-created toolbar and grids.
        pf = Programma.fontNuovoPiccolo

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    ''' <summary>
    ''' Only cells tagged "epcnd" respond to a click, and the two hover handlers below use the same
    ''' tag to switch the cursor. If the cell lookup fails, On Error Resume Next leaves d as Nothing
    ''' and the test is False.
    ''' </summary>
    Private Sub GridCalcoli_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridCalcolo.CellClick
        'Metto in atto TuttO solo se clicco su link documentazione...
        On Error Resume Next
        Dim d As String

        d = GridCalcolo.Item(e.RowIndex, e.ColIndex).Tag
        If d = "epcnd" Then
          Programma.LanciaFAQ(776)
        End If

    End Sub
    ''' <summary>
    ''' Sets the hand cursor when the pointer enters an "epcnd" cell. The matching leave handler
    ''' restores the arrow only when the cell being left carries the same tag.
    ''' </summary>
    Private Sub GridCalcolo_CellMouseHoverEnter(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellMouseEventArgs) Handles GridCalcolo.CellMouseHoverEnter
        On Error Resume Next
        Dim d As String

        d = GridCalcolo.Item(e.RowIndex, e.ColIndex).Tag
        If d = "epcnd" Then
            GridCalcolo.Cursor = Cursors.Hand
        End If

    End Sub
    Private Sub GridCalcolo_CellMouseHoverLeave(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellMouseEventArgs) Handles GridCalcolo.CellMouseHoverLeave
        On Error Resume Next
        Dim d As String

        d = GridCalcolo.Item(e.RowIndex, e.ColIndex).Tag
        If d = "epcnd" Then
            GridCalcolo.Cursor = Cursors.Arrow
        End If

    End Sub    
    ''' <summary>
    ''' Reads the grid's current cell rather than the event indices, and acts only on column 2 cells
    ''' with a non-empty Tag. Tags that contain "|" come from e.Dove or e.GoToDove in
    ''' Calcolo_CaricaProblematicheCalcolo_in_Griglia. Any other Tag, such as one copied from
    ''' e.Suggerimento, is passed to Process.Start. Which cells can become current is limited by
    ''' GridErrori_CurrentCellActivating.
    ''' </summary>
    Private Sub GridErrori_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridErrori.CellClick
        'Possibilità di linkare un errore direttamente al file pdf della legge o
        ' della norma.
        'Soluzione temporanea 
        'passo nel tag il path per aprire il FILE pdf nel caso l'errore sia di tipo leggi. 
        'cambiato xke non aprivano più i file PDF

        On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim parametri As String

        i = GridErrori.CurrentCell.RowIndex
        j = GridErrori.CurrentCell.ColIndex

        If j = 2 And GridErrori.Item(i, j).Tag <> "" Then
            parametri = GridErrori.Item(i, j).Tag.ToString
            If parametri.Contains("|") Then
                RaiseEvent GoToPos(parametri)
            Else
                System.Diagnostics.Process.Start(parametri)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Handles the "Correggi..." push-button rows, whose Tag is e.GoToDove. It uses the same
    ''' routing as the click handler, but takes the row and column from the event instead of the
    ''' current cell.
    ''' </summary>
    Private Sub GridErrori_CellButtonClicked(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellButtonClickedEventArgs) Handles GridErrori.CellButtonClicked
        'Pulsante per POSSIBILITA' DI CORREGGERE L'ERRORE

        On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim parametri As String

        i = e.RowIndex
        j = e.ColIndex

        If j = 2 And GridErrori.Item(i, j).Tag <> "" Then
            parametri = GridErrori.Item(i, j).Tag.ToString
            If parametri.Contains("|") Then
                RaiseEvent GoToPos(parametri)
            Else
                System.Diagnostics.Process.Start(parametri)
            End If
        End If
    End Sub
    Private Sub GridErrori_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridErrori.Paint
        ' Subtracting 1 from width and height keeps the right and bottom edges of the silver frame
        ' inside the drawable area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, GridErrori.Width - 1, GridErrori.Height - 1)
    End Sub
    Private Sub GridErrori_WindowScrolled(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.ScrollWindowEventArgs) Handles GridErrori.WindowScrolled
        ' Repaints the whole grid after each scroll, so the Paint handler draws the frame at the
        ' edges again.
        GridErrori.Refresh()
    End Sub
    Private Sub PanelErrori_ApriChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelErrori_ApriChiudi.Click
        ' Showing or hiding the problem panel changes the height of both panels, so the column
        ' widths are recomputed straight after.
        SplitContainerRISULTATI.Panel2Collapsed = Not SplitContainerRISULTATI.Panel2Collapsed
        Aggiorna()
    End Sub
    Private Sub PanelErrori_ApriChiudi_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelErrori.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelErrori_ApriChiudi.Width - 1, PanelErrori_ApriChiudi.Height - 1)
    End Sub
    Private Sub SplitContainerRISULTATI_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainerRISULTATI.SplitterMoved
        Aggiorna()
    End Sub

    Private Sub GridCalcolo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridCalcolo.KeyDown
        On Error Resume Next
        ' Marks as handled, and so swallows, every key that IsKeyPermesso rejects.
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub
    ''' <summary>
    ''' The button cell's Tag must convert to Integer; there is no error trap here. Setting RowCount
    ''' to RowIndex - 1 removes the clicked row and all rows below it before the host is asked to
    ''' reload. For example, a button on row 10 leaves rows 1 to 9.
    ''' </summary>
    Private Sub GridCalcolo_CellButtonClicked(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellButtonClickedEventArgs) Handles GridCalcolo.CellButtonClicked
        'Lancio ricarica della griglia del Calcolo perchè senno non carica giusto dati delle stagioni...
        Dim daNrCert As Integer = GridCalcolo.Item(e.RowIndex, e.ColIndex).Tag

        GridCalcolo.RowCount = e.RowIndex - 1
        RaiseEvent RicaricaRisultati("", daNrCert)
    End Sub
    'gestione resize sizes - vedi subroutine a fondo pagina
    Public Sub Aggiorna()
        ' Called from the resize, splitter and toggle handlers. It only recomputes widths and
        ' never reloads data.
        GridCalcolo_ResizeColonne(GridCalcolo)
        ResizeColonne_Errori()
    End Sub
    ''' <summary>
    ''' Routine che carica lo schema di griglia vuota (solo le intestazioni) per l'invocazione in CTRCalcolo.InvocaMostra.
    ''' Nascone i controlli inutili (come la griglia degli errori).
    ''' </summary>
    Public Sub New_Load()
        'Nascone controlli inutili
        Nascondi_PANNELLO_ERRORI_RISCONTRATI()

        'Crea Schema griglia Indici e Rendimenti
        GridCalcolo_Grid90_InitGrid(1, GridCalcolo)
        ' initForm leaves GridCalcolo hidden. It becomes visible only here, after the header
        ' schema is laid out.
        GridCalcolo.Visible = True

    End Sub
    ''' <summary>
    ''' Returns True when the bottom panel is shown. A generic error passes through
    ''' Calcolo_MostraErroreGenerico_in_Griglia, which sets RowCount to 0 before writing. Its single
    ''' block therefore replaces any problems just loaded instead of being added to them.
    ''' </summary>
    Public Function MostraErroriCalcolo(Optional erroreGenerico As String = "") As Boolean
        'In realtà queste sono problematiche di calcolo: sono permessi cmq gli errori.
        On Error Resume Next
        pCiSonoErrori = False

        ' InitGridErrori leaves RowCount at 0. The loader needs that to write the title and legend
        ' rows again.
        InitGridErrori(GridErrori)

        Dim MostraPannelloErrori As Boolean = False
        ' Stays False here, so problems are always loaded for the normal scenario, not the
        ' improved one.
        Dim StoCalcolandoScenarioMigliorato As Boolean = False
        Dim GUID As String = Archivi.ClGlobal.edificio.GUID
        Dim ris As Boolean = Calcolo_CaricaProblematicheCalcolo_in_Griglia(StoCalcolandoScenarioMigliorato, GUID, GridErrori)
        ' MostraPannelloErrori is still False at this point, so the panel state simply takes the
        ' loader's result.
        If MostraPannelloErrori = False Then
            MostraPannelloErrori = ris
        End If
        If erroreGenerico <> "" Then
            Calcolo_MostraErroreGenerico_in_Griglia(erroreGenerico)
            MostraPannelloErrori = True
        End If

        If MostraPannelloErrori = False Then
            Nascondi_PANNELLO_ERRORI_RISCONTRATI()
        Else
            Mostra_PANNELLO_ERRORI_RISCONTRATI()
        End If

        Return MostraPannelloErrori
    End Function
    ''' <summary>
    '''  Esporta grid calcolo in file xls.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Esporta_Grid()
        On Error Resume Next
        ' The export target is always Calcolo.xls in the projects folder. On Error Resume Next
        ' hides any failure from the caller.
        Dim fExp As String = IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), "Calcolo.xls")

        Strumenti.Griglia.EsportaXLS(GridCalcolo, fExp, False, True, Syncfusion.GridExcelConverter.ConverterOptions.ColumnHeaders Or Syncfusion.GridExcelConverter.ConverterOptions.RowHeaders)
    End Sub
    ''' <summary>
    '''  Stampa grid calcolo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Stampa_Grid()
        On Error Resume Next
        Strumenti.Griglia.Stampa(GridCalcolo)
    End Sub
    Public Sub NascondiCalcoli()
        ' Collapses only the calculation panel and leaves the problem panel as it is.
        SplitContainerRISULTATI.Panel1Collapsed = True
    End Sub
    Private Sub Nascondi_PANNELLO_ERRORI_RISCONTRATI()
        On Error Resume Next
        SplitContainerRISULTATI.Panel2Collapsed = True
    End Sub
    Private Sub initForm()
        'Inizializzazione controllo di pulsantiera
        On Error Resume Next

        btnStampa_GridCalcolo.Visible = True
        btnEsporta_GridCalcolo.Visible = True
        ToolStrip_GridCalcolo.Font = Me.Font
        ToolStrip_GridCalcolo.Renderer = New Strumenti.MyRendererToolbarPiatta()
        btnStampa_GridCalcolo.Image = Archivi.My.Resources.Resources.stampa_
        btnEsporta_GridCalcolo.Image = Archivi.My.Resources.Resources.salva_16

        ' Builds the three-column problem grid at construction, so it has its layout and image
        ' list before MostraErroriCalcolo first runs.
        InitGridErrori(GridErrori)
        GridCalcolo.Visible = False
        'Init griglia calcolo
        Strumenti.Griglia.initGriglia(GridCalcolo, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
    End Sub
    ''' <summary>
    ''' Clears the problem grid to three columns and zero rows, and hides header row 0 and column 0.
    ''' All content lives in column 2; columns 1 and 3 are kept narrow margins by
    ''' ResizeColonne_Errori. The columns are not read-only, but GridErrori_CurrentCellActivating
    ''' decides which cells can become current.
    ''' </summary>
    Private Sub InitGridErrori(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next
        griglia.BeginUpdate()
        Strumenti.Griglia.initGriglia(griglia, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(griglia)

        griglia.Properties.DisplayHorzLines = False
        griglia.Properties.DisplayVertLines = False
        griglia.ColCount = 3
        griglia.RowCount = 0
        griglia.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        griglia.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled

        griglia.HideCols(0) = True
        griglia.HideRows(0) = True

        For i = 1 To griglia.ColCount
            griglia.Model.ColStyles(i).CellType = "Static" 'ad es. caselle di testo per descrizione e numero
            griglia.Model.ColStyles(i).ReadOnly = False
        Next

        ' The ImageIndex values 3, 4, 5 and 6 set by the loader refer to ImageList1 through the
        ' Standard base style.
        griglia.BaseStylesMap("Standard").StyleInfo.ImageList = ImageList1

        ResizeColonne_Errori()

        ' Cleared on each init. The loader sets it to "A" when the problem set reports grave
        ' calculation errors.
        griglia.Tag = ""
        griglia.EndUpdate()
        griglia.Refresh()
    End Sub
    ''' <summary>
    ''' Prepares an empty schema with NColonne read-only static columns and one row. Columns 3, 7
    ''' and 11 are centered, then the widths come from GridCalcolo_ResizeColonne.
    ''' </summary>
    Private Sub GridCalcolo_Grid90_InitGrid(ByVal NColonne As Integer, ByVal Grid As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Grid.BeginUpdate()
        'Barra di scorrimento VERTICALE sempre visibile
        Grid.BorderStyle = BorderStyle.FixedSingle
        Grid.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        Grid.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        Strumenti.Griglia.initGriglia(Grid, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(Grid)

        Grid.Properties.DisplayHorzLines = False
        Grid.Properties.DisplayVertLines = False
        Grid.ColCount = NColonne
        Grid.RowCount = 1

        'SCHEMA NO 90
        Grid.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center  'stime calcolo
        Grid.ColStyles(7).HorizontalAlignment = GridHorizontalAlignment.Center  'stime calcolo
        Grid.ColStyles(11).HorizontalAlignment = GridHorizontalAlignment.Center 'stime calcolo

        Grid.HideCols(0) = True
        Grid.HideRows(0) = True

        For i As Integer = 1 To Grid.ColCount
            Grid.Model.ColStyles(i).CellType = "Static"
            Grid.Model.ColStyles(i).ReadOnly = True
        Next

        GridCalcolo_ResizeColonne(Grid)
        Grid.EndUpdate()

    End Sub
    Private Sub GridCalcolo_ResizeColonne(ByVal Grid As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        ' Starts from the full grid width and then subtracts every column except the description
        ' columns 1, 5 and 9, which share what is left.
        Dim spazio As Single = Grid.GridBounds.Width

        Grid.DefaultRowHeight = 23
        Grid.Model.ColWidths.SetSize(1, 120) 'descrizioni stagioni
        Grid.Model.ColWidths.SetSize(2, 70)
        Grid.Model.ColWidths.SetSize(3, 60)
        Grid.Model.ColWidths.SetSize(4, 38)
        Grid.Model.ColWidths.SetSize(5, 120)  'descrizione
        Grid.Model.ColWidths.SetSize(6, 70)
        Grid.Model.ColWidths.SetSize(7, 45)
        Grid.Model.ColWidths.SetSize(8, 60)
        Grid.Model.ColWidths.SetSize(9, 120)  'descrizione
        Grid.Model.ColWidths.SetSize(10, 72)
        Grid.Model.ColWidths.SetSize(11, 45)
        Grid.Model.ColWidths.SetSize(12, 60)
        Grid.Model.ColWidths.SetSize(13, 60)

        For i = 1 To Grid.ColCount
            ' Only columns up to ColCount are subtracted. With 13 columns, the fixed widths set
            ' above add up to 580.
            If Not i = 1 And Not i = 5 And Not i = 9 Then spazio -= Grid.ColWidths(i)
        Next
        ' Worked example with 13 columns and a width of 1000: 1000 - 580 = 420, divided by 3 gives
        ' 140, minus 2 gives 138, so each description column is set to 138. With a width of 700:
        ' 120 / 3 = 40, minus 2 gives 38. That fails the test below, so the description columns
        ' keep 120.
        spazio /= 3
        spazio -= 2

        If spazio > 40 Then
            Grid.Model.ColWidths.SetSize(1, spazio) 'descrizione
            Grid.Model.ColWidths.SetSize(5, spazio) 'descrizione
            Grid.Model.ColWidths.SetSize(9, spazio) 'descrizione
        End If

        ' Each description cell is cut with an ellipsis on one line instead of wrapping, so a
        ' narrow column does not make rows taller.
        For r As Integer = 1 To Grid.RowCount 'Attenzione forzo esclusivamente la colonna con il CellType=Static
            Grid.Item(r, 1).Trimming = StringTrimming.EllipsisCharacter
            Grid.Item(r, 1).WrapText = False
            Grid.Item(r, 5).Trimming = StringTrimming.EllipsisCharacter
            Grid.Item(r, 5).WrapText = False
            Grid.Item(r, 9).Trimming = StringTrimming.EllipsisCharacter
            Grid.Item(r, 9).WrapText = False
        Next

        Grid.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        Grid.Refresh()
        Grid.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Grid.BaseStylesMap("Standard").StyleInfo.ImageList = ImageList1
    End Sub

    Private Sub Mostra_PANNELLO_ERRORI_RISCONTRATI()
        On Error Resume Next
        Me.SplitContainerRISULTATI.Panel2Collapsed = False
        Me.GridErrori.Visible = True
        ' DoEvents lets pending layout messages run first, so ResizeColonne_Errori reads
        ' GridBounds after the panel has expanded. Row heights are then fitted to the new column 2
        ' width.
        Application.DoEvents()
        Me.ResizeColonne_Errori()
        Application.DoEvents()
        'Ridefinisco altezza righe della griglia.
        GridErrori.RowHeights.ResizeToFit(GridRangeInfo.Rows(1, GridErrori.RowCount))

    End Sub
    ''' <summary>
    ''' Columns 1 and 3 are fixed at 10 pixels, and column 2 takes the rest of the width minus 2.
    ''' For example, a width of 600 gives 598 - 10 - 10 = 578. When the remainder is 100 or less (a
    ''' width of 122 or less), column 2 keeps its previous width.
    ''' </summary>
    Private Sub ResizeColonne_Errori()
        On Error Resume Next

        GridErrori.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        GridErrori.Refresh()
        GridErrori.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        GridErrori.BeginUpdate()
        GridErrori.Model.ColWidths.SetSize(1, 10)  'messo valore ecceevlarix, vedi funzione successiva
        GridErrori.Model.ColWidths.SetSize(3, 10)  'messo valore ecceevlarix, vedi funzione successiva

        Dim spazio As Single = GridErrori.GridBounds.Width - 2
        For i = 1 To GridErrori.ColCount
            If Not i = 2 Then spazio -= GridErrori.ColWidths(i)
        Next
        If spazio > 100 Then
            GridErrori.Model.ColWidths.SetSize(2, spazio) 'riempio con testo di errori tutto lo spazio orizzontale della grid
        End If
        GridErrori.EndUpdate()
        GridErrori.Refresh()
    End Sub
    ''' <summary>
    ''' Appends one five-row block per non-CENED entry, starting at the current RowCount. Block rows
    ''' are the group label with a grave or warning icon, the category, the description, an optional
    ''' "Correggi..." button carrying e.GoToDove, and a row carrying e.Dove. Returns True when the
    ''' store has at least one entry that is not a CENED warning.
    ''' </summary>
    Private Function Calcolo_CaricaProblematicheCalcolo_in_Griglia(ByVal StoCalcolandoScenarioMigliorato As Boolean, ByVal GUID As String, ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl) As Boolean
        'Rinnovata la griglia
        On Error Resume Next
        Dim anSomeErrors As Boolean = False

        Dim errori As clGestioneProblematicheCalcolo

        griglia.Font = Strumenti.Programma.fontNuovo

        errori = New clGestioneProblematicheCalcolo()
        errori.CaricaDaXML(ClGlobal.folderTemp, GUID, StoCalcolandoScenarioMigliorato)

        ' The title and legend rows are written only into an empty grid. Row 1 is a 6-pixel
        ' spacer, row 2 is the title, row 3 is the grave legend, row 4 is the warning legend, and
        ' rows 5 and 6 stay empty.
        If griglia.RowCount = 0 Then
            griglia.ColCount = 3
            griglia.RowCount = 6
            griglia.RowHeights(1) = 6
            griglia.Item(2, 2).Text = My.Resources.ELENCO_DEI_PROBLEMI_RISCONTRAT
            griglia.Item(2, 2).Font.Bold = True

            griglia.Item(3, 2).Text = My.Resources._errore_rilevante_si_consiglia
            griglia.Item(3, 2).ImageIndex = 3 'elimina_utente.png"
            griglia.Item(3, 2).Font = New GridFontInfo(pf)

            griglia.Item(4, 2).Text = My.Resources._avvertimento_la_segnalazione_
            griglia.Item(4, 2).ImageIndex = 4 '"limiti_16.png"
            griglia.Item(4, 2).Font = New GridFontInfo(pf)

        End If
        ' After a fresh header, RowCount is 6, so the first block starts on row 6 and reuses the
        ' last header row.
        Dim indxrow = griglia.RowCount
        If Not errori Is Nothing Then
            If errori.HaErrori Then

                If errori.HaErroriGraviDiCalcolo Then
                    griglia.Tag = "A"
                End If

                anSomeErrors = True


                Dim b As New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.DashDotDot, Color.Silver)

                Dim HaErroriGravi As Boolean
                Dim HaSoloWarning As Boolean
                Dim ContaWarningCENED As Integer

                ' Each block grows RowCount by 5 and ends with indxrow at start + 5. Example:
                ' header RowCount 6 gives block rows 6 to 10 and RowCount 11, and the next block
                ' starts at row 11.
                For Each e As Strumenti.clErrore In errori
                    ' CENED warnings are only counted. They add no rows and do not affect the
                    ' legend flags.
                    If e.WarningCENED Then
                        ContaWarningCENED += 1
                        Continue For
                    End If

                    griglia.RowCount += 5
                    Dim inizioBlocco As Integer = indxrow
                    Dim descrizioneRaggruppamento As String = ""
                    descrizioneRaggruppamento = My.Resources.Intero_edificio
                    Dim dove As String = e.Descrizione.Replace("<cite>", "")
                    dove = dove.Replace("</cite>", "")

                    griglia(indxrow, 2).Text = descrizioneRaggruppamento
                    griglia(indxrow, 2).Font.Bold = True
                    If e.Grave Then
                        griglia(indxrow, 2).ImageIndex = 3
                        HaErroriGravi = True
                        pCiSonoErrori = True
                    Else
                        griglia(indxrow, 2).ImageIndex = 4
                        HaSoloWarning = True
                    End If
                    indxrow += 1
                    griglia(indxrow, 2).Text = e.Categoria.ToString.Replace("_", " ")
                    griglia(indxrow, 2).ImageIndex = 6
                    griglia(indxrow, 2).Font.Bold = True
                    indxrow += 1
                    griglia.Item(indxrow, 2).Text = dove
                    griglia.Item(indxrow, 2).CellTipText = dove
                    griglia.Item(indxrow, 2).FloodCell = True
                    griglia.Item(indxrow, 2).Trimming = StringTrimming.EllipsisCharacter 'ostinante
                    ' The forced height of 1000 is shrunk to the wrapped text height by the
                    ' ResizeToFit call at the end.
                    griglia.RowHeights(indxrow) = 1000 'è un forcing per rendere il testo longer than 1 line (Autosize = True)

                    If e.Suggerimento <> "" Then
                        ' ImageIndex 5 marks a row with a suggestion. This is the only non-button
                        ' state that GridErrori_CurrentCellActivating lets become current.
                        griglia(indxrow, 2).ImageIndex = 5
                        griglia(indxrow, 2).Tag = e.Suggerimento
                    Else
                        griglia(indxrow, 2).ImageIndex = 6 'da mettere un immagine blank
                        griglia(indxrow, 2).Tag = ""
                    End If

                    'Agg. correzione
                    If e.GoToDove <> "" Then
                        indxrow += 1
                        griglia(indxrow, 2).CellTipText = "TERMOLOG ti porta nel punto giusto del programma, poi correggi tu"
                        griglia(indxrow, 2).Description = "Correggi..."
                        griglia(indxrow, 2).HorizontalAlignment = GridHorizontalAlignment.Right
                        griglia(indxrow, 2).Tag = e.GoToDove
                        griglia(indxrow, 2).CellType = GridCellTypeName.PushButton
                        griglia(indxrow, 2).CellAppearance = GridCellAppearance.Flat
                        griglia(indxrow, 2).Themed = True
                    End If

                    ' Skips to the row that takes the e.Dove tag. Borders below, except those of the
                    ' first row of the block, are placed relative to this final index.
                    If e.GoToDove <> "" Then indxrow += 1 Else indxrow += 2
                    Dim parametri As String = e.Dove.Trim

                    ' Both branches end with indxrow at start + 4, so e.Dove always goes to the
                    ' fifth row of the block. The first "|" field is dropped: "x|a|b|c" becomes
                    ' "a|b|c", and any other count keeps fields 1 and 2, so "x|a|b" becomes "a|b".
                    ' A two-field value such as "x|a" fails on index 2, the error is skipped, and
                    ' the Tag is left unset.
                    If parametri <> "" Then
                        If InStr(parametri, "|") > 0 Then
                            If Split(parametri, "|").Length = 4 Then
                                griglia(indxrow, 2).Tag = Split(parametri, "|")(1) & "|" & Split(parametri, "|")(2) & "|" & Split(parametri, "|")(3)
                            Else
                                griglia(indxrow, 2).Tag = Split(parametri, "|")(1) & "|" & Split(parametri, "|")(2)
                            End If
                        Else
                            griglia(indxrow, 2).Tag = parametri
                        End If
                    End If

                    ' Draws a dash-dot frame around the block. Rows start to start+2 get left and
                    ' right edges, start gets the top edge, and start+3 gets a top edge that
                    ' closes the frame.
                    griglia(indxrow - 1, 2).Borders.Top = b
                    griglia(inizioBlocco, 2).Borders.Top = b
                    griglia(inizioBlocco, 2).Borders.Left = b
                    griglia(inizioBlocco, 2).Borders.Right = b
                    griglia(indxrow - 4, 2).Borders.Left = b
                    griglia(indxrow - 3, 2).Borders.Left = b
                    griglia(indxrow - 2, 2).Borders.Left = b
                    griglia(indxrow - 4, 2).Borders.Right = b
                    griglia(indxrow - 3, 2).Borders.Right = b
                    griglia(indxrow - 2, 2).Borders.Right = b

                    indxrow += 1
                Next
                ' The result becomes False only when all entries are CENED warnings.
                If ContaWarningCENED > 0 AndAlso ContaWarningCENED = errori.Count Then
                    anSomeErrors = False
                End If

                ' A legend row is shown only if at least one block of its kind was drawn.
                griglia.HideRows(3) = Not HaErroriGravi
                griglia.HideRows(4) = Not HaSoloWarning


            End If
        End If
        griglia.RowHeights.ResizeToFit(GridRangeInfo.Rows(1, griglia.RowCount))
        errori = Nothing
        Return anSomeErrors
    End Function
    ''' <summary>
    ''' Always clears the grid and rebuilds it with a literal title and one grave block whose group
    ''' text is empty and whose category is "Generico". It uses the same geometry as the loader's
    ''' block without a button: rows 6 to 10, with RowCount ending at 11. The function has no Return
    ''' statement, so it returns False, and MostraErroriCalcolo ignores that value.
    ''' </summary>
    Public Function Calcolo_MostraErroreGenerico_in_Griglia(ByVal descrizioneProblema As String) As Boolean
        'Rinnovata la griglia
        'Usato per ora solo nel caso di errore fatale.
        On Error Resume Next
        Dim griglia As Syncfusion.Windows.Forms.Grid.GridControl = GridErrori
        griglia.RowCount = 0
        griglia.ColCount = 3
        griglia.RowCount = 6
        griglia.RowHeights(1) = 6
        griglia.Item(2, 2).Text = "ELENCO DEI PROBLEMI RISCONTRATI:"
        griglia.Item(2, 2).Font.Bold = True

        griglia.Item(3, 2).Text = My.Resources._errore_rilevante_si_consiglia
        griglia.Item(3, 2).ImageIndex = 3 'elimina_utente.png"
        griglia.Item(3, 2).Font = New GridFontInfo(pf)

        griglia.Item(4, 2).Text = My.Resources._avvertimento_la_segnalazione_
        griglia.Item(4, 2).ImageIndex = 4 '"limiti_16.png"
        griglia.Item(4, 2).Font = New GridFontInfo(pf)

        Dim indxrow = griglia.RowCount

        Dim b As New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.DashDotDot, Color.Silver)

        griglia.RowCount += 5
        Dim descrizioneRaggruppamento As String = ""
        griglia.Item(indxrow, 2).Text = descrizioneRaggruppamento
        griglia.Item(indxrow, 2).Font.Bold = True
        griglia.Item(indxrow, 2).ImageIndex = 3
        pCiSonoErrori = True
        indxrow += 1
        griglia.Item(indxrow, 2).Text = "Generico"
        griglia.Item(indxrow, 2).ImageIndex = 6
        griglia.Item(indxrow, 2).Font.Bold = True
        indxrow += 1
        griglia.Item(indxrow, 2).Text = descrizioneProblema
        griglia.Item(indxrow, 2).CellTipText = descrizioneProblema
        griglia.Item(indxrow, 2).FloodCell = True
        griglia.Item(indxrow, 2).Trimming = StringTrimming.EllipsisCharacter 'ostinante
        griglia.RowHeights(indxrow) = 1000 'è un forcing per rendere il testo longer than 1 line (Autosize = True)
        griglia.Item(indxrow, 2).ImageIndex = 6 'da mettere un immagine blank
        griglia.Item(indxrow, 2).Tag = ""

        ' indxrow moves from 8 to 10, so the offsets -4 to -1 below point to rows 6 to 9, matching
        ' the loader's border layout.
        indxrow += 2

        griglia(indxrow - 1, 2).Borders.Top = b
        griglia(indxrow - 4, 2).Borders.Top = b
        griglia(indxrow - 4, 2).Borders.Left = b
        griglia(indxrow - 3, 2).Borders.Left = b
        griglia(indxrow - 2, 2).Borders.Left = b
        griglia(indxrow - 4, 2).Borders.Right = b
        griglia(indxrow - 3, 2).Borders.Right = b
        griglia(indxrow - 2, 2).Borders.Right = b

        'non è detto che ci siano  e in effetti raramente ce ne sono nella lista
        griglia.HideRows(4) = True

        griglia.RowHeights.ResizeToFit(GridRangeInfo.Rows(1, griglia.RowCount))

    End Function

    ''' <summary>
    ''' Only column 2 cells can become current, and among them only push buttons or rows with
    ''' ImageIndex 5. This controls which cell GridErrori_CellClick finds in CurrentCell.
    ''' </summary>
    Private Sub GridErrori_CurrentCellActivating(ByVal sender As Object, ByVal e As GridCurrentCellActivatingEventArgs) Handles GridErrori.CurrentCellActivating
        'evita editing su griglia errori Riscontrati
        If e.ColIndex = 2 Then
            'se la cella e di CellType Syncfusion.Windows.Forms.Grid.GridCellTypeName.PushButton è possibile l'attivazione della cella
            If Not GridErrori(e.RowIndex, e.ColIndex).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.PushButton Then
                If Not (GridErrori(e.RowIndex, 2).ImageIndex = 5) Then
                    'Permette di fare il click sulla correzione Concesso solo per quelle errori da correggere
                    e.Cancel = True
                End If
            End If
        Else
            e.Cancel = True
        End If

    End Sub
    Private Sub PanelIndiciERendimenti_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelIndiciERendimenti.Resize
        ' Any resize of the host panel recomputes the column widths of both grids through
        ' Aggiorna.
        Aggiorna()
    End Sub

End Class
