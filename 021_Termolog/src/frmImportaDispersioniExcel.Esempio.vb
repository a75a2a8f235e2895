' Builds a sample Excel sheet that shows the column layout for importing dispersions, and provides
' helpers that normalise the orientations and directions read from imported rows. CreaEsempio
' prepares GridControl1 and has EsportaEsempio fill it with a styled header, 41 sample rows and a
' legend of merged rows, then exports it to the projects folder. The two row helpers share a ByRef
' row counter. aggiungiRigaDispersione advances the counter before writing and grows the grid,
' while aggiungiRigaLegenda writes first and then advances into rows that already exist. initForm
' sets the starting state of the wizard and its grid, and the checking helpers compare direction
' strings case-insensitively.
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices.ComTypes
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports RensaTra.Controlli
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid

Imports System.IO.Compression
Imports System.IO.Path
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Returns True when a dispersion's direction fits the direction of the chosen structure, with
    ''' both strings lowercased before comparing. Equal pairs match for Esterno, Terreno and Locale
    ''' interno alla zona. A "Zona non riscaldata" or "Serra solare" structure accepts any direction
    ''' except those three, and an "Edificio confinante riscaldato" structure accepts only "Edificio
    ''' confinante". Example: structure "Zona non riscaldata" with direction "Vano scale" gives
    ''' True, and with "Esterno" gives False. Both arguments must be non-null, since each one is
    ''' lowercased.
    ''' </summary>
    Private Function isCoerenteVersoDispersioneStruttura(ByVal versoDispersione As String, ByVal versoStruttura As String) As Boolean

        ' The unheated-zone and sun-space branches test by exclusion, so any other direction
        ' satisfies them, including a free name such as "Cantina" or an empty string.
        If (versoStruttura.ToLower = "Esterno".ToLower And versoDispersione.ToLower = "Esterno".ToLower) Or
               (versoDispersione.ToLower = "Terreno".ToLower And versoStruttura.ToLower = "Terreno".ToLower) Or
               (versoDispersione.ToLower = "Locale interno alla zona".ToLower And versoStruttura.ToLower = "Locale interno alla zona".ToLower) Or
               (versoStruttura.ToLower = "Zona non riscaldata".ToLower And (versoDispersione.ToLower <> "Esterno".ToLower And versoDispersione.ToLower <> "Terreno".ToLower And versoDispersione.ToLower <> "Locale interno alla zona".ToLower)) Or
               (versoStruttura.ToLower = "Edificio confinante riscaldato".ToLower And versoDispersione.ToLower = "Edificio confinante".ToLower) Or
               (versoStruttura.ToLower = "Serra solare".ToLower And (versoDispersione.ToLower <> "Esterno".ToLower And versoDispersione.ToLower <> "Terreno".ToLower And versoDispersione.ToLower <> "Locale interno alla zona".ToLower)) Then

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Rewrites dispersione.Verso in place according to its current lowercased value. The verso
    ''' argument is only read, and only in the "Zona non riscaldata" case. Example: a Verso of "ZONA
    ''' NON RISCALDATA" with verso "Cantina" becomes "Cantina". Unlisted values are left untouched.
    ''' </summary>
    Private Sub settaVersoDispersione(ByRef dispersione As TERMOLOG.Archivi.Edificio.clDispersione_11300, ByRef verso As String)
        '1) se la dispersione nel file excel è "da zona non riscaldata verso esterno" e bisogna importarla trasformare il locale in esterno

        Select Case dispersione.Verso.ToLower

            Case "Da zona non riscaldata verso esterno".ToLower
                ' IDLocale is cleared to 0 together with the switch to Esterno, so for this case
                ' both fields change at once.
                dispersione.IDLocale = 0
                dispersione.Verso = "Esterno"

            ' The generic unheated-zone direction is replaced by the caller's specific name,
            ' stored exactly as passed with no case normalisation.
            Case "Zona non riscaldata".ToLower
                dispersione.Verso = verso

            ' The empty body leaves this value and IDLocale as they are, the same outcome as for
            ' any unlisted value.
            Case "Edificio confinante riscaldato".ToLower

        End Select

    End Sub

    ''' <summary>
    ''' Normalises an orientation to an upper-case compass code, or to "-" when it is not
    ''' recognised. Exact codes come first: "ne" becomes "NE", and the Italian O, NO and SO become
    ''' W, NW and SW. Mixed-case codes such as "Ne" or "So" miss those cases, and since they are not
    ''' full names they return "-". "HOR", listed in the comment below, and the empty string also
    ''' return "-".
    ''' </summary>
    Private Function verificaOrientamento(ByVal orientamento As String) As String

        ' N	NE	E	SE	S	SW	W	NW	HOR
        ' verifiche e cambi sugli orientamenti

        Select Case orientamento
            Case "N", "S", "W", "E", "NE", "NW", "SE", "SW"
                Return orientamento
            Case "n", "s", "w", "e", "ne", "nw", "se", "sw"
                Return orientamento.ToUpper
            Case "O", "o"
                Return "W"
            Case "NO", "no"
                Return "NW"
            Case "SO", "so"
                Return "SW"
            Case Else
                ' Select Case True runs the first Case whose expression is True, so each branch
                ' can test an Italian and an English full name in any case. Diagonals have no
                ' full-name form, so "nordest" returns "-".
                Select Case True
                    Case orientamento.ToLower.Equals("nord"), orientamento.ToLower.Equals("north")
                        Return "N"
                    Case orientamento.ToLower.Equals("sud"), orientamento.ToLower.Equals("south")
                        Return "S"
                    Case orientamento.ToLower.Equals("ovest"), orientamento.ToLower.Equals("west")
                        Return "W"
                    Case orientamento.ToLower.Equals("est"), orientamento.ToLower.Equals("east")
                        Return "E"
                    Case Else
                        Return "-"
                End Select
        End Select

    End Function

    ''' <summary>
    ''' On Error Resume Next skips any failing step and runs the rest, so a failure in the tooltip
    ''' setup does not stop the grid, the structures and the zoom from being initialised.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        'il nuovo messager
        TipImporta.SetMsgTip(Strumenti.Programma.File_Tooltip, "000168_ImportaDispersioniXls", Strumenti.Programma.Folder_ImmaginiHelp)

        lblnomefile.Text = ""

        Wizard1.HeaderImage = My.Resources.Resources.xls_24

        Call Strumenti.Griglia.initGriglia(gridDispersioni, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Panel_1.Visible = False

        InitGrid_strutture()

        ' The zoom helper is bound to gridDispersioni before zoomGrid is called on it. txtZoom is
        ' set to the same "100" so the box shows the level that was actually applied.
        zoom = New ZoomGrid(gridDispersioni)
        zoom.zoomGrid("100")
        txtZoom.Text = "100"

    End Sub

    ''' <summary>
    ''' Builds the sample sheet in GridControl1 and saves it as an .xls file, after first telling
    ''' the user with a message box that a file is about to be created. Under On Error Resume Next
    ''' the method still reaches the cursor reset at its end when grid setup or export raises an
    ''' error.
    ''' </summary>
    Private Sub CreaEsempio()
        On Error Resume Next

        MsgBox(My.Resources.impD_adesso_creo_un_file_excel_, MsgBoxStyle.Information, My.Resources.Aiuto)

        Cursor = Cursors.WaitCursor

        'aggiunto 01072025
        Griglia.initGriglia(GridControl1, Color.White, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        ' The grid is filled after initGriglia has styled it, and before the export below reads
        ' it.
        EsportaEsempio(GridControl1)

        Dim filename As String =
        System.IO.Path.Combine(Termolog.Strumenti.Programma.Folder_Progetti, "esempio_formato_termolog.xls")
        ' The sample file is written into the projects folder under a fixed name. EsportaXLS
        ' skips its own errors, so a missing file is what tells of a failed export.
        Call TERMOLOG.Strumenti.Griglia.EsportaXLS(GridControl1, filename, TERMOLOG.Archivi.Globale.folderTemp, True, True)
        If Not System.IO.File.Exists(filename) Then
            MsgBox(My.Resources.impD_il_file_non_e_accessibile_, MsgBoxStyle.Critical, My.Resources.Aiuto)
        End If

        ' This line is reached even when an earlier step raised, because errors resume at the next
        ' line, so the wait cursor is not left on.
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills griglia with 42 rows: a bold, centred header in row 1 and 41 sample dispersions in
    ''' rows 2 to 42. It then writes a legend of 23 merged rows in rows 45 to 67. Every value is
    ''' written as text, and decimals use a comma, for example "0,3" and "-0,96".
    ''' </summary>
    Public Sub EsportaEsempio(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        'svuoto la griglia
        griglia.RowCount = 0
        ' Fourteen columns match the fourteen values that aggiungiRigaDispersione writes per row.
        griglia.ColCount = 14

        'aggiungo intestazione e stile
        Dim rigaCorrente As Integer
        ' rigaCorrente starts at 0, and aggiungiRigaDispersione increments it before writing. The
        ' header therefore lands in row 1, and rigaCorrente is left at 1 for the styling loop.
        aggiungiRigaDispersione(griglia, rigaCorrente, "UI", "Zona", "Locale", "Superficie", "h", "Struttura", "U", "Orientamento", "Verso", "Area", "Base", "Altezza", "Numero", "Colore")
        ' Styles only the header row, whose medium grey bottom border separates it from the data.
        For colonna = 1 To griglia.ColCount
            griglia(rigaCorrente, colonna).CellValueType = GetType(String)
            griglia(rigaCorrente, colonna).BackColor = Color.WhiteSmoke
            griglia(rigaCorrente, colonna).Font.Bold = True
            griglia(rigaCorrente, colonna).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            griglia(rigaCorrente, colonna).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Color.Gray, GridBorderWeight.Medium)
        Next

        ' Rows that subtract from the host structure above them carry a negative value. Cassonetto
        ' rows use a negative Area such as "-0,96". Windows and doors use a negative Base with a
        ' positive Altezza and leave Area empty, as the legend notes explain. Floors and ceilings
        ' leave Orientamento empty.
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Parete esterna", "0,3", "S", "Esterno", "18", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Porta finestra 240x210", "1,275", "S", "Esterno", "", "-2,4", "2,1", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Cassonetto", "6", "S", "Esterno", "-0,96", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Parete esterna", "0,3", "E", "Esterno", "10", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Finestra 100x140", "1,334", "E", "Esterno", "", "-1", "1,4", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Cassonetto", "6", "E", "Esterno", "-0,4", "", "", "1", "chiaro")

        ' "Vano scale" is not one of the named directions, so by the legend's rule it counts as an
        ' unheated zone.
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Parete vs ZNR", "0,788", "N", "Vano scale", "6", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Porta vs ZNR", "2,23", "N", "Vano scale", "-1,7", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Parete vs Edificio confinante", "0,788", "N", "Edificio confinante", "10", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Porta vs Edificio confinante", "2,23", "N", "Edificio confinante", "-2", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Pavimento vs Edificio confinante", "1,2", "", "Edificio confinante", "40", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Soggiorno", "40", "3", "Parete vs ZNR", "0,788", "N", "Vano scale", "10", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Cucina", "16", "3", "Parete esterna", "0,3", "E", "Esterno", "12", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Cucina", "16", "3", "Finestra 100x140", "1,334", "E", "Esterno", "", "-1", "1,4", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Cucina", "16", "3", "Cassonetto", "6", "E", "Esterno", "-0,4", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Cucina", "16", "3", "Pavimento vs Edificio confinante", "1,2", "", "Edificio confinante", "16", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Camera", "12", "3", "Parete esterna", "0,303", "N", "Esterno", "15", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Camera", "12", "3", "Finestra 140x140", "1,397", "N", "Esterno", "", "-1,4", "1,4", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Camera", "12", "3", "Cassonetto", "6", "N", "Esterno", "-1,12", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare A", "Zona 1", "Camera", "12", "3", "Pavimento vs Edificio confinante", "1,2", "", "Edificio confinante", "12", "", "", "1", "chiaro")


        ' Unit B uses "Zona 2" because zone names must be unique across units, a rule stated in
        ' the last legend line.
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Parete esterna", "0,3", "S", "Esterno", "18", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Porta finestra 240x210", "1,275", "S", "Esterno", "", "-2,4", "2,1", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Cassonetto", "6", "S", "Esterno", "-0,96", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Parete esterna", "0,3", "E", "Esterno", "10", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Finestra 100x140", "1,334", "E", "Esterno", "", "-1", "1,4", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Cassonetto", "6", "E", "Esterno", "-0,4", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Parete vs ZNR", "0,788", "N", "Vano scale", "6", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Porta vs ZNR", "2,23", "N", "Vano scale", "-1,7", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Parete vs Edificio confinante", "0,788", "N", "Edificio confinante", "10", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Porta vs Edificio confinante", "2,23", "N", "Edificio confinante", "-2", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Parete vs ZNR", "0,788", "N", "Vano scale", "10", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Parete vs ZNR", "0,788", "N", "Vano scale", "10", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Soggiorno", "35", "3", "Soffitto", "1,3", "", "Esterno", "35", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Cucina", "23", "3", "Soffitto", "1,3", "", "Esterno", "23", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Cucina", "23", "3", "Parete esterna", "0,3", "E", "Esterno", "12", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Cucina", "23", "3", "Finestra 100x140", "1,334", "E", "Esterno", "", "-1", "1,4", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Cucina", "23", "3", "Cassonetto", "6", "E", "Esterno", "-0,4", "", "", "1", "chiaro")

        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Camera", "15", "3", "Parete esterna", "0,303", "N", "Esterno", "15", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Camera", "15", "3", "Finestra 140x140", "1,397", "N", "Esterno", "", "-1,4", "1,4", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Camera", "15", "3", "Cassonetto", "6", "N", "Esterno", "-1,12", "", "", "1", "chiaro")
        aggiungiRigaDispersione(griglia, rigaCorrente, "Unità Immobiliare B", "Zona 2", "Camera", "15", "3", "Soffitto", "1,3", "", "Esterno", "15", "", "", "1", "chiaro")

        'aggiungo le note per l'importazione
        griglia.RowCount += 25

        ' After the 41 data rows rigaCorrente is 42, equal to RowCount, and the increase of 25 has
        ' made rows 43 to 67 available. Adding 3 starts the legend at row 45 and leaves rows 43
        ' and 44 blank. The 23 legend lines then fill rows 45 to 67 exactly.
        rigaCorrente += 3
        ' aggiungiRigaLegenda does not grow the grid, so adding more legend lines also needs a
        ' larger RowCount increase above.
        aggiungiRigaLegenda(griglia, rigaCorrente, My.Resources.Legenda_delle_colonne)
        ' Empty text yields a blank merged row that acts as a spacer.
        aggiungiRigaLegenda(griglia, rigaCorrente, "")
        aggiungiRigaLegenda(griglia, rigaCorrente, "UI: Nome dell'unità immobiliare")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Zona: Nome della zona")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Locale: Nome del locale")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Superficie: Superficie netta del locale")
        aggiungiRigaLegenda(griglia, rigaCorrente, "h: Altezza del locale in metri")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Struttura: Nome della struttura")
        aggiungiRigaLegenda(griglia, rigaCorrente, "U: Trasmittanza della struttura in W/m²K")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Orientamento: orientamento della struttura (N,S,W,E)")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Verso: La struttura disperde verso (Esterno, Terreno, Cantina, Garage, Vano scale, Sottotetto, Serra solare, Edificio confinante riscaldato, ...)")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Area: Area della struttura (non compilare per i serramenti)")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Base: Base del serramento in metri (solo serramenti)")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Altezza: Altezza del serramento in metri (solo serramenti)")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Numero: Numero di strutture")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Colore: Colore della struttura (chiaro, medio, scuro)")
        aggiungiRigaLegenda(griglia, rigaCorrente, "")

        aggiungiRigaLegenda(griglia, rigaCorrente, "Note:")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Per le strutture in detrazione l'area deve essere compilata con segno negativo, per le finestre e porte apporre il segno negativo davanti alla lunghezza di base o altezza")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Per finestre e porte l'eventuale area specificata prevale su quella calcolata (base * altezza), in questo caso è dunque necessario apporre il segno negativo solo davanti all'area per le strutture in detrazione")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Una struttura in detrazione deve essere preceduta da una struttura ospitante (parete, copertura...)")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Qualsiasi altro verso differente da quelli specificati verrà considerato zona non riscaldata")
        aggiungiRigaLegenda(griglia, rigaCorrente, "Il nome della zona è univoco, Due unità immobiliari non possono quindi condividere la stessa zona: UI1 -> Primo piano, UI2 -> Primo piano 2")

        ' With row and column headers hidden, the sheet's own header row is the first row shown.
        ' Every one of the 14 columns then sizes itself to its content.
        griglia.Properties.RowHeaders = False
        griglia.Properties.ColHeaders = False
        For colonnaCorrente = 1 To griglia.ColCount
            griglia.ColStyles(colonnaCorrente).AutoSize = True
        Next

    End Sub

    ''' <summary>
    ''' Writes testo at the current row and then advances riga, the reverse order from
    ''' aggiungiRigaDispersione. The row must already exist, because RowCount is not changed here.
    ''' Merging columns 1 to 14 places the text in a single cell as wide as the table.
    ''' </summary>
    Private Sub aggiungiRigaLegenda(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByRef riga As Integer, ByVal testo As String)
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(riga, 1, riga, 14))
        griglia(riga, 1).Text = testo
        riga += 1
    End Sub

    ''' <summary>
    ''' Appends one data row by advancing riga and growing RowCount by one. The two stay equal as
    ''' long as they were equal on entry, as in EsportaEsempio where both start at 0. Columns 1 to
    ''' 14 follow the header order, and every value is stored as the given text, unchanged.
    ''' </summary>
    Private Sub aggiungiRigaDispersione(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl,
             ByRef riga As Integer,
             ByVal ui As String,
             ByVal zona As String,
             ByVal locale As String,
             ByVal superficie As String,
             ByVal h As String,
             ByVal struttura As String,
             ByVal u As String,
             ByVal orientamento As String,
             ByVal verso As String,
             ByVal area As String,
             ByVal base As String,
             ByVal altezza As String,
             ByVal numero As String,
             ByVal colore As String)


        ' Pre-increment: when riga is 0, the first call writes row 1.
        riga += 1
        griglia.RowCount += 1
        griglia(riga, 1).Text = ui
        griglia(riga, 2).Text = zona
        griglia(riga, 3).Text = locale
        griglia(riga, 4).Text = superficie
        griglia(riga, 5).Text = h
        '---------- parete esterna
        griglia(riga, 6).Text = struttura
        griglia(riga, 7).Text = u
        griglia(riga, 8).Text = orientamento
        griglia(riga, 9).Text = verso
        griglia(riga, 10).Text = area
        griglia(riga, 11).Text = base
        griglia(riga, 12).Text = altezza
        griglia(riga, 13).Text = numero
        griglia(riga, 14).Text = colore
    End Sub

End Class
