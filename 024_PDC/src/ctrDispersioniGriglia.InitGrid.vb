' Sets up the grid control foglio so that rows of heat-dispersing structures can be entered and
' edited. The column model is built in pColonne with headers, tooltips, alignment, number formats,
' groups, allowed values and an area formula, and is kept with per-view hidden-column lists,
' autocomplete lists, constraints and rules. initGrid then copies that model onto the grid's
' column styles. The order is fixed: the constructor calls initForm, which fills pColonne in
' initGridDispersioni before initGrid reads it. Items from ListView1 become context-menu and
' drop-down entries that all call aggiungiLocale, and the grid event handlers limit what can be
' selected and how tall combo lists open.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Imports System.IO
Imports Syncfusion.Windows.Forms

Partial Public Class ctrDispersioniGriglia
  Inherits UserControl


#Region "INI"
  ' Evento Esci

  Private vis(4) As Boolean
  ''' <summary>
  ''' This instance is replaced by initGridDispersioni, which builds a new Colonne before adding any
  ''' column.
  ''' </summary>
  Private pColonne As New Colonne
  Private pStrutture As New Dictionary(Of String, Struttura)
  Private pfontBold As New Font("Segoe UI", 10, FontStyle.Bold)
  Private pfontTitolo As New GridFontInfo(New Font("Segoe UI", 10, FontStyle.Bold))
  Private pFontSimboli12 As New GridFontInfo(New Font("Segoe UI Symbol", 12, FontStyle.Regular))
  Private pFontSimboli10 As New GridFontInfo(New Font("Segoe UI Symbol", 10, FontStyle.Regular))
  Private pBordoLocale As New GridBorder(CType(6, GridBorderStyle), Color.Silver)
  ''' <summary>
  ''' Reads the current culture's decimal separator from the second character of a formatted 1.5:
  ''' with an Italian culture CStr(1.5) is "1,5", so sepDec is ",". With an English culture it is
  ''' ".".
  ''' </summary>
  Private sepDec As String = CStr(1.5).Substring(1, 1)
  ''' <summary>
  ''' Stays True while the control is being built and is set to False only as the last step of
  ''' initGrid.
  ''' </summary>
  Private pEsci As Boolean = True


  ''' <summary>
  ''' InitializeComponent must run first, because initForm uses the designer controls foglio,
  ''' txtFormula, ListView1 and btnNuovoLocale.
  ''' </summary>
  Public Sub New()

    ' Chiamata richies
    InitializeComponent()

    ' Inizializzo 
    initForm()

  End Sub


  ' Inizializzo
  Private Sub initForm()

    ' Un po' di effetto
    btnhoverNuovaRiga.Width = 28

    ' Links the formula text box to foglio so it works with that grid's cells.
    txtFormula.WireGrid(foglio)

    ' Inizializza griglia metro
    Strumenti.Griglia.initGrigliaMetro(foglio)

    ' ForceEditWhenActivated, ParseDecimalSeparator and ParseArgumentSeparator are reached through
    ' the type name, so they are Shared and affect every formula grid in the process. The argument
    ' separator is ";" so that it cannot clash with a "," decimal separator: with sepDec = ",",
    ' SUM(1,5;2) reads as 1.5 plus 2.
    GridFormulaCellRenderer.ForceEditWhenActivated = False

    ' Separatore
    GridFormulaEngine.ParseDecimalSeparator = sepDec

    ' Altri
    GridFormulaEngine.ParseArgumentSeparator = ";"c

    ' foglio
    initGridDispersioni()

    ' Inizializzo griglia
    initGrid()

    spegniPulsanti()

    ' Each ListView1 item is offered twice, as a context-menu entry and as a sub-button of
    ' btnNuovoLocale. Both carry the item text and both call aggiungiLocale, which reads that text
    ' from the sender to know what to insert.
    For Each oItem In ListView1.Items
      ContextMenuStrip1.Items.Add(oItem.text)
      ' Items(Count - 1) is the entry added on the line above, so the handler is attached to that
      ' new menu item.
      AddHandler ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Click, AddressOf aggiungiLocale
      Dim oButtonItem As New ButtonItem(oItem.text, oItem.text)
      oButtonItem.ButtonStyle = eButtonStyle.TextOnlyAlways
      btnNuovoLocale.SubItems.Add(oButtonItem)
      AddHandler oButtonItem.Click, AddressOf aggiungiLocale

    Next

    ' The sub-items open as a list when the button itself is clicked.
    btnNuovoLocale.ShowSubItems = False
    btnNuovoLocale.AutoExpandOnClick = True
    btnNuovoLocale.Cursor = Cursors.Hand

  End Sub

  ''' <summary>
  ''' Inserts a new room row labelled with the clicked entry's text. The insertion point depends on
  ''' the current row's type.
  ''' </summary>
  Private Sub aggiungiLocale(ByVal sender As Object, ByVal e As EventArgs)
    ' Errors are suppressed and execution resumes at the next statement, so BordoSinistroGriglia
    ' still runs.
    On Error Resume Next
    Dim oRiga = foglio.CurrentCell.RowIndex
    ' Late-bound access to Text works for both ToolStripItem and ButtonItem senders, since both
    ' expose Text.
    Dim oText = sender.text

    ' On a room row or an element row the room is inserted at the current row. On an empty row it
    ' goes to the row returned by CercaPrimaRigaLibera. Any other row type inserts nothing.
    Select Case tipoRiga(oRiga)

      Case E_RIGA.Locale
        nuovoLocale(oRiga, oText)

      Case E_RIGA.Elemento
        nuovoLocale(oRiga, oText)

      Case E_RIGA.Nulla
        Dim NuovaRiga = CercaPrimaRigaLibera()
        nuovoLocale(NuovaRiga, oText)

    End Select

    ' Redraws the separator borders so that the new rows get them too.
    BordoSinistroGriglia()

  End Sub


  ''' <summary>
  ''' Sets the grid-wide look and behaviour that does not depend on the column model: no row headers
  ''' or vertical lines, fixed sizes and a base style shared by all cells.
  ''' </summary>
  Private Sub initGridBase()
    foglio.Properties.DisplayVertLines = False
    foglio.MarkColHeader = False 'colore del selettore sopra le colonne
    foglio.MarkRowHeader = False 'colore del selettore all'estrema sinistra
    foglio.Model.Options.NumberedColHeaders = False
    foglio.Model.Options.NumberedRowHeaders = False

    foglio.DefaultRowHeight = 30
    ' Column 0 is 30 pixels wide and header row 0 is 36 pixels high, while the other rows default
    ' to 30.
    foglio.ColWidthEntries.Add(New GridColWidth(0, 30)) ' prima colonna a 30


    foglio.RowHeightEntries.Add(New GridRowHeight(0, 36)) 'prima riga a 36

    ' Modifica grafica
    foglio.Properties.RowHeaders = False
    foglio.Properties.GridLineColor = Color.FromArgb(240, 240, 240)
    foglio.Properties.BackgroundColor = Color.White

    foglio.AllowDrop = True
    foglio.Font = New Font("Segoe UI", 10)
    foglio.ListBoxSelectionMode = SelectionMode.None
    ' With EnterKeyBehavior set to None, Enter does not move the current cell.
    foglio.EnterKeyBehavior = GridDirectionType.None

    foglio.Model.Options.WrapCellBehavior = GridWrapCellBehavior.WrapRow
    foglio.ActivateCurrentCellBehavior = CType(10, GridCellActivateAction)

    foglio.BaseStylesMap("Standard").StyleInfo.ShowButtons = GridShowButtons.Hide
    foglio.BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter
    foglio.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
    ' Cell values are formatted with the installed UI culture, which matches the decimal separator
    ' read into sepDec.
    foglio.BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
    foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False

    foglio.AllowRowResizeUsingCellBoundaries = False
    foglio.AllowColumnResizeUsingCellBoundaries = False


    'Rimuuove stili ripresa da excell (magari serve poi)
    foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not CType(16, GridClipboardFlags)
    foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not CType(16, GridClipboardFlags)

    'Nasconte le colonne
    foglio.HideCols(Colonnas.ANGOLO) = True 'Angolo
    ' These columns are hidden before initGrid sets ColCount, and initGrid hides ALTEZZA_H2 and
    ' BLOCCATO again after ColCount is set.
    foglio.HideCols(Colonnas.VERSO) = True
    foglio.HideCols(Colonnas.ALTEZZA_H2) = True
    foglio.HideCols(Colonnas.BLOCCATO) = True




  End Sub

  ''' <summary>
  ''' Builds the column model. Each Colonna carries its Colonnas value as its position. initGrid
  ''' sets ColCount to the number of columns added here and writes each header at its position, so
  ''' the Colonnas values used must fit within that count.
  ''' </summary>
  Private Sub initGridDispersioni()

    ' A fresh Colonne means that calling this again does not duplicate columns.
    pColonne = New Colonne
    ' Colonna_Nome_ [Posizione, Tooltip]
    pColonne.chiaveElemento = Colonnas.ELEMENTO
    pColonne.chiaveGruppo = Colonnas.GRUPPO
    pColonne.chiaveRigaBloccata = Colonnas.BLOCCATO
    pColonne.chiaveCodice = Colonnas.CODICE


    '############# VISUALIZZABILE

    pColonne.Add(New Colonna(ChrW(57604), Colonnas.BLOCCATO, "Ti permette di proteggere la struttura da qualsiasi modifica", pFontSimboli12, 2, True, 30))
    ' The three-argument form gives a header, a position and a tooltip. The longer form used for
    ' symbol columns also passes the symbol font, a number, a flag and a width.
    pColonne.Add(New Colonna("CODICE", Colonnas.CODICE, "Codice della dispersioni"))
    pColonne.Add(New Colonna("ELEMENTO", Colonnas.ELEMENTO, "Elemento disperdente"))
    pColonne.Add(New Colonna("TIPO", Colonnas.TIPO, "Tipologia di struttura"))
    pColonne.Add(New Colonna("DISPERDE", Colonnas.DISPERDE, "Verso di dispersione della struttura"))
    pColonne.Add(New Colonna("VERSO", Colonnas.VERSO, "Altro locale"))
    pColonne.Add(New Colonna(ChrW(57988), Colonnas.COLORE, "Apporto solare sulla struttura", pFontSimboli12, 2, True, 30))
    pColonne.Add(New Colonna(ChrW(57809), Colonnas.ORIENTAMENTO, "Orientamento della struttura disperdente", pFontSimboli12, 2, False, 60))
    pColonne.Add(New Colonna("β °", Colonnas.ANGOLO, "Angolo della struttura disperdente rispetto al piano orizzontale"))
    pColonne.Add(New Colonna("A [m²]", Colonnas.AREA, "Area disperdente della struttura"))
    pColonne.Add(New Colonna("L [m]", Colonnas.LUNGHEZZA_H1, "Lunghezza in metri della struttura"))
    pColonne.Add(New Colonna("H [m]", Colonnas.ALTEZZA_H1, "Altezza H1 della struttura"))

    ' H2 is defined here but hidden both in initGridBase and in initGrid.
    pColonne.Add(New Colonna("H2 [m]", Colonnas.ALTEZZA_H2, "Altezza H2 della struttura"))
    pColonne.Add(New Colonna("U [W/m²K]", Colonnas.U, "Trasmittanza della struttura (W/mK o W/m²K)"))
    pColonne.Add(New Colonna(ChrW(58033), Colonnas.COMPOSIZIONE_COLORE, "Colore della struttura", pFontSimboli12, 2, True, 100))

    '== Aggiungo colonna scenario
    pColonne.Add(New Colonna(ChrW(57846), Colonnas.BLOCCATO_SCENARIO, "Ti permette di escludere la struttura dalla sostituzione in uno scenario", pFontSimboli12, 2, True, 30))


    'OSTRUZIONI
    pColonne.Add(New Colonna("H", Colonnas.HO, "Altezza in metri dell'ostacolo rispetto alla struttura"))
    pColonne.Add(New Colonna("L", Colonnas.DO, "Distanza in metri dell'ostacolo rispetto alla struttura"))
    'AGGETTO ORIZZONTALE
    pColonne.Add(New Colonna("A", Colonnas.FO, "Misura A in metri"))
    pColonne.Add(New Colonna("B", Colonnas.BO, "Misura A in metri"))
    pColonne.Add(New Colonna("H", Colonnas.HR, "Misura A in metri"))

    'AGGETTO VERTICALE SX
    pColonne.Add(New Colonna("C", Colonnas.AGGETTO_VERTICALE_L_SX, "Misura A in metri"))
    pColonne.Add(New Colonna("D", Colonnas.AGGETTO_ORIZZONTALE_D_SX, "Misura A in metri"))
    pColonne.Add(New Colonna("B", Colonnas.AGGETTO_VERTICALE_B_SX, "Misura A in metri"))

    'AGGETTO VERTICALE DX
    pColonne.Add(New Colonna("C", Colonnas.AGGETTO_VERTICALE_L_DX, "Misura A in metri"))
    pColonne.Add(New Colonna("D", Colonnas.AGGETTO_ORIZZONTALE_D_DX, "Misura A in metri"))
    pColonne.Add(New Colonna("B", Colonnas.AGGETTO_VERTICALE_B_DX, "Misura A in metri"))




    '############# NON VISUALIZZABILE
    pColonne.Add(New Colonna("GRUPPO", Colonnas.GRUPPO, "Gruppo di appartenenza della struttura"))
    ' GUID, ID and PRECALCOLATA hold data that is not shown. initGrid hides ID through
    ' PRECALCOLATA as one inclusive range, so any column whose position falls between them is
    ' hidden as well.
    pColonne.Add(New Colonna("GUID", Colonnas.GUID, "GUID della struttura"))
    pColonne.Add(New Colonna("ID", Colonnas.ID, "Id del database"))
    pColonne.Add(New Colonna("PRE", Colonnas.PRECALCOLATA, "Precalcolata"))

    ' Orientation is centred, and the numeric columns that follow are right-aligned.
    pColonne.Allinea(GridHorizontalAlignment.Center, Colonnas.ORIENTAMENTO)

    pColonne.Allinea(GridHorizontalAlignment.Right, Colonnas.ANGOLO, Colonnas.AREA, Colonnas.LUNGHEZZA_H1, Colonnas.ALTEZZA_H1, Colonnas.ALTEZZA_H2, Colonnas.U) 'Allinea a destra le colonne
    pColonne.Allinea(GridHorizontalAlignment.Right, Colonnas.HO, Colonnas.DO, Colonnas.FO, Colonnas.BO, Colonnas.HR) 'Allinea a destra le colonne
    pColonne.Allinea(GridHorizontalAlignment.Right, Colonnas.AGGETTO_VERTICALE_B_SX, Colonnas.AGGETTO_VERTICALE_L_SX, Colonnas.AGGETTO_ORIZZONTALE_D_SX, Colonnas.AGGETTO_VERTICALE_B_DX, Colonnas.AGGETTO_VERTICALE_L_DX, Colonnas.AGGETTO_ORIZZONTALE_D_DX) 'Allinea a destra le colonne

    'Larghezza colonne
    pColonne.Larghezza(200, Colonnas.DISPERDE) 'Larghezza colonne
    pColonne.Larghezza(200, Colonnas.VERSO) 'Larghezza colonne
    pColonne.Larghezza(60, Colonnas.ANGOLO) 'Larghezza colonne

    'Formato incolla
    pColonne.Formato("#,##0.00", Colonnas.ANGOLO, Colonnas.AREA, Colonnas.LUNGHEZZA_H1, Colonnas.ALTEZZA_H1, Colonnas.ALTEZZA_H2, Colonnas.U)
    ' Every measurement column uses two decimals with a thousands separator, for example 1234.5
    ' shows as 1,234.50 (or 1.234,50 with an Italian culture).
    pColonne.Formato("#,##0.00", Colonnas.HO, Colonnas.DO, Colonnas.FO, Colonnas.BO, Colonnas.HR) 'Ostruzione
    pColonne.Formato("#,##0.00", Colonnas.AGGETTO_VERTICALE_B_SX, Colonnas.AGGETTO_VERTICALE_L_SX, Colonnas.AGGETTO_ORIZZONTALE_D_SX, Colonnas.AGGETTO_VERTICALE_B_DX, Colonnas.AGGETTO_VERTICALE_L_DX, Colonnas.AGGETTO_ORIZZONTALE_D_DX)

    'Gruppi
    pColonne.Gruppo("GEOMETRIA", Colonnas.AREA, Colonnas.LUNGHEZZA_H1, Colonnas.ALTEZZA_H1, Colonnas.ALTEZZA_H2) 'gruppo GEOMETRIA
    ' Each group label is written into the ColStyles Description of its columns by initGrid.
    pColonne.Gruppo("OSTRUZIONE", Colonnas.HO, Colonnas.DO)
    pColonne.Gruppo("AGGETTO ORIZZONTALE", Colonnas.FO, Colonnas.BO, Colonnas.HR)
    pColonne.Gruppo("AGGETTO VERTICALE SX", Colonnas.AGGETTO_VERTICALE_B_SX, Colonnas.AGGETTO_VERTICALE_L_SX, Colonnas.AGGETTO_ORIZZONTALE_D_SX)
    pColonne.Gruppo("AGGETTO VERTICALE DX", Colonnas.AGGETTO_VERTICALE_B_DX, Colonnas.AGGETTO_VERTICALE_L_DX, Colonnas.AGGETTO_ORIZZONTALE_D_DX)


    'PERMESSI
    pColonne.Cursore(True, Colonnas.BLOCCATO, Colonnas.BLOCCATO_SCENARIO, Colonnas.COLORE, Colonnas.COMPOSIZIONE_COLORE)
    ' Allowed values are joined with "|". The lock list and the scenario list both start with "|",
    ' so their first value is an empty string.
    pColonne.CaratteriPermessi("|" & ChrW(57746), Colonnas.BLOCCATO) 'Lucchetto
    pColonne.CaratteriPermessi("|" & ChrW(9995), Colonnas.BLOCCATO_SCENARIO) 'Escludi dopo lo scenario
    pColonne.CaratteriPermessi(ChrW(57988) & "|" & ChrW(57990) & "|" & ChrW(57989) & "|" & ChrW(57996), Colonnas.COLORE)
    ' The colour column also accepts "-" besides the three shade names.
    pColonne.CaratteriPermessi("Chiaro|Medio|Scuro|-", Colonnas.COMPOSIZIONE_COLORE) 'Colore

    'Colonne formule
    pColonne.Formula(True, Colonnas.AREA, Colonnas.LUNGHEZZA_H1, Colonnas.ALTEZZA_H1, Colonnas.ALTEZZA_H2) 'Area, Lung, h1, h2

    'Bordo destro
    pColonne.dammiColonna(Colonnas.ANGOLO).BordoDestro = True
    pColonne.dammiColonna(Colonnas.ALTEZZA_H2).BordoDestro = True

    'Composizione formula
    pColonne.listaColonneCheCompongonoUnaFomula.Add(Colonnas.AREA, New List(Of Integer))
    ' AREA is built from L and H, in that order, for the two placeholders of the template below.
    ' With L = 4 and H = 2.5 the product is 10 m².
    pColonne.listaColonneCheCompongonoUnaFomula(Colonnas.AREA).AddRange(New Integer() {Colonnas.LUNGHEZZA_H1, Colonnas.ALTEZZA_H1})
    pColonne.FormulaComplessa.Add(Colonnas.AREA, "={0}*{1}") ' Superficie --> Lunghezza * Altezza

    ' SelectionChanging cancels a single-column click on one of these columns when the click lies
    ' inside the current selection.
    pColonne.listaColonneCliccabili.AddRange({Colonnas.BLOCCATO, Colonnas.BLOCCATO_SCENARIO, Colonnas.COLORE})

    'Raggruppo le aree per Deltat
    pColonne.listaColonneRaggruppate.Add(Tuple.Create(Colonnas.AREA, Colonnas.ALTEZZA_H2))

    ' Each tuple pairs the first and last column of a block of grouped columns, such as the two
    ' obstruction measures HO and DO.
    pColonne.listaColonneRaggruppate.Add(Tuple.Create(Colonnas.HO, Colonnas.DO))
    pColonne.listaColonneRaggruppate.Add(Tuple.Create(Colonnas.FO, Colonnas.HR))
    pColonne.listaColonneRaggruppate.Add(Tuple.Create(Colonnas.AGGETTO_VERTICALE_L_SX, Colonnas.AGGETTO_VERTICALE_B_SX))
    pColonne.listaColonneRaggruppate.Add(Tuple.Create(Colonnas.AGGETTO_VERTICALE_L_DX, Colonnas.AGGETTO_VERTICALE_B_DX))


    'Dictionary
    pNascondi = New Dictionary(Of String, List(Of Integer))
    ' Each view name maps to the columns hidden when that view is shown. initGrid ends by showing
    ' "geometria".
    Dim oVista = "geometria"
    pNascondi.Add(oVista, New List(Of Integer))
    pNascondi(oVista).AddRange(New Integer() {Colonnas.CODICE, Colonnas.TIPO, Colonnas.ANGOLO, Colonnas.VERSO, Colonnas.U, Colonnas.HO, Colonnas.DO, Colonnas.FO, Colonnas.BO, Colonnas.HR, Colonnas.AGGETTO_VERTICALE_L_SX, Colonnas.AGGETTO_ORIZZONTALE_D_SX, Colonnas.AGGETTO_VERTICALE_B_SX, Colonnas.AGGETTO_VERTICALE_L_DX, Colonnas.AGGETTO_ORIZZONTALE_D_DX, Colonnas.AGGETTO_VERTICALE_B_DX, Colonnas.GRUPPO}) 'Lista dei campi da nascondere

    oVista = "aggetti"
    pNascondi.Add(oVista, New List(Of Integer))
    pNascondi(oVista).AddRange(New Integer() {Colonnas.CODICE, Colonnas.TIPO, Colonnas.ANGOLO, Colonnas.VERSO, Colonnas.DISPERDE, Colonnas.VERSO, Colonnas.U, Colonnas.COMPOSIZIONE_COLORE, Colonnas.ANGOLO, Colonnas.AREA, Colonnas.GRUPPO})

    'AUTOCOMPLETAMENTO
    pAutocomp = New Dictionary(Of Integer, StringCollection)
    ' The orientation column suggests the eight compass points and "-". Rule set "" ties "-" to an
    ' angle of 0.
    pAutocomp.Add(Colonnas.ORIENTAMENTO, New StringCollection) 'Aggiungi chiave
    pAutocomp(Colonnas.ORIENTAMENTO).AddRange(New String() {"N", "E", "W", "S", "NE", "NW", "SE", "SW", "-"}) 'Composizione orientamento

    ' Key 1006 gets the four unheated-space names.
    pAutocomp.Add(1006, New StringCollection) 'Aggiungi chiave
    pAutocomp(1006).AddRange(New String() {"Vano scala", "Cantina-Garage", "Sottotetto", "Altro non riscaldato"}) 'ALTRO LOCALE non riscaldato


    ''Col, Text
    pConstraint = New Dictionary(Of String, List(Of Tuple(Of Integer, String)))
    ' For rows tagged "Finestra", each tuple gives a column and the text it takes: colour "-",
    ' empty angle, dispersion and adjacent-room cells, and orientation "I".
    Dim oTags = "Finestra"
    pConstraint.Add(oTags, New List(Of Tuple(Of Integer, String)))

    pConstraint(oTags).Add(Tuple.Create(Colonnas.COMPOSIZIONE_COLORE, "-"))
    pConstraint(oTags).Add(Tuple.Create(Colonnas.ANGOLO, ""))
    pConstraint(oTags).Add(Tuple.Create(Colonnas.DISPERDE, ""))
    pConstraint(oTags).Add(Tuple.Create(Colonnas.VERSO, ""))
    pConstraint(oTags).Add(Tuple.Create(Colonnas.ORIENTAMENTO, "I")) 'Interno

    oTags = "Soffitto"
    pConstraint.Add(oTags, New List(Of Tuple(Of Integer, String)))
    ' Rows tagged "Soffitto" get this text in the adjacent-room column and a fixed symbol in the
    ' solar-gain column.
    pConstraint(oTags).Add(Tuple.Create(Colonnas.VERSO, "@seed=1000"))
    pConstraint(oTags).Add(Tuple.Create(Colonnas.COLORE, CStr(ChrW(57996))))


    ''Col, PreText, Seed, PostText
    oTags = ""
    ' Each rule is a column and a value, then another column and a value. The two rules stored
    ' under the empty tag mirror each other, so orientation "-" goes with angle "0" and angle "0"
    ' goes with orientation "-".
    pRules = New Dictionary(Of String, List(Of Tuple(Of Integer, String, Integer, String)))

    pRules.Add(oTags, New List(Of Tuple(Of Integer, String, Integer, String)))
    pRules(oTags).Add(Tuple.Create(Colonnas.ORIENTAMENTO, "-", Colonnas.ANGOLO, "0"))
    pRules(oTags).Add(Tuple.Create(Colonnas.ANGOLO, "0", Colonnas.ORIENTAMENTO, "-"))
    oTags = ""
  End Sub

  ' Aggiorna strutture
  Public Sub AggiornaStrutture()

    ' pPreset is recreated empty on every call, so presets from an earlier call are dropped.
    Dim oTags = ""
    pPreset = New Dictionary(Of String, List(Of Tuple(Of Integer, String)))

    For Each ostruttura In frmMAIN.ilProgetto.strutture

      Select Case ostruttura.codice


        Case Else
          Continue For

      End Select
    Next

  End Sub

  ' Initgrid
  Private Sub initGrid()

    ' Inizializza gli elementi base
    initGridBase()

    ' Aggiunge le immagini lucchetto
    Dim oImages = New ImageList
    ' Image order sets the index: 0 is the open lock and 1 is the closed lock.
    oImages.Images.Add(My.Resources.unlock_16)
    oImages.Images.Add(My.Resources.lock_16)
    foglio.TableStyle.ImageList = oImages

    'Visualizza solo le colonne visibili
    foglio.ColCount = pColonne.Count
    ' SetRange is inclusive, so every column from ID to PRECALCOLATA is hidden.
    foglio.HideCols.SetRange(Colonnas.ID, Colonnas.PRECALCOLATA, True)

    ' Nasconde colonne
    foglio.HideCols.SetRange(Colonnas.BLOCCATO_SCENARIO, Colonnas.BLOCCATO_SCENARIO, True)
    foglio.HideCols(Colonnas.ALTEZZA_H2) = True
    foglio.HideCols(Colonnas.BLOCCATO) = True

    ' Visualizza 5 righe
    foglio.RowCount = 5


    ' ==============================================    Colonne
    ' Colonne
    For Each oColonna In pColonne

      ' Nomi delle colonne
      foglio(0, oColonna.Posizione).Text = oColonna.Nome
      ' Row 0 is the header row: it gets the column name and its tooltip.
      foglio(0, oColonna.Posizione).CellTipText = oColonna.Tooltip

      'font
      If oColonna.FontStandard IsNot Nothing Then
        ' A column with its own font uses it both in the header and in every cell of the column.
        foglio(0, oColonna.Posizione).Font = oColonna.FontStandard
        foglio.ColStyles(oColonna.Posizione).Font = oColonna.FontStandard
      End If

      'Imposta statico della colonna
      If oColonna.Statico Then
        ' The combo type is assigned after the static type, so a column marked both static and
        ' combo ends up as a combo.
        foglio.ColStyles(oColonna.Posizione).CellType = GridCellTypeName.Static
      End If

      'Imposta combo della colonna
      If oColonna.Combo Then
        foglio.ColStyles(oColonna.Posizione).CellType = GridCellTypeName.ComboBox
        If oColonna.ComboEsclusivo Then foglio.ColStyles(oColonna.Posizione).ExclusiveChoiceList = True
      End If

      ' Allineamento
      foglio.ColStyles(oColonna.Posizione).HorizontalAlignment = oColonna.Allineamento

      ' Tooltip
      foglio.ColStyles(oColonna.Posizione).CellTipText = oColonna.Tooltip

      ' Grouped columns label Area
      foglio.ColStyles(oColonna.Posizione).Description = oColonna.Gruppo

      ' Vert Bordo destro
      If oColonna.BordoDestro Then foglio.ColStyles(oColonna.Posizione).Borders.Right = Strumenti.Griglia.bordoGrigio192

      'Larghezza colonne
      If oColonna.Larghezza > 0 Then foglio.ColWidths(oColonna.Posizione) = oColonna.Larghezza

    Next

    ' Setup writes are not counted as user edits.
    foglio.Modified = False

    ' Borders are drawn first, then the "geometria" view is shown, and only then is pEsci cleared.
    BordoSinistroGriglia()
    View_Mostra("geometria")

    pEsci = False


  End Sub

  ''' <summary>
  ''' Draws a light left border on DISPERDE and a light right border on UM for rows 0 to RowCount
  ''' inclusive, which covers the header and every data row. A border already present is left as it
  ''' is. It ends by calling SistemaColonne.
  ''' </summary>
  Private Sub BordoSinistroGriglia()
    ' An error on any row does not stop the loop, and SistemaColonne still runs afterwards.
    On Error Resume Next
    Dim oMax = foglio.RowCount
    For oRiga = 0 To oMax

      If Not foglio(oRiga, Colonnas.DISPERDE).Borders.HasLeft Then foglio(oRiga, Colonnas.DISPERDE).Borders.Left = Strumenti.Griglia.bordoGrigio220
      If Not foglio(oRiga, Colonnas.UM).Borders.HasRight Then foglio(oRiga, Colonnas.UM).Borders.Right = Strumenti.Griglia.bordoGrigio220
    Next

    SistemaColonne()

  End Sub

#End Region

#Region "Evento Editing"

#End Region


#Region "Combo"
  Private Sub foglio_QueryCellFormattedText(ByVal sender As Object, ByVal e As GridCellTextEventArgs) Handles foglio.QueryCellFormattedText

  End Sub

  ''' <summary>
  ''' Before a combo list opens, the buttons are turned off, the list height is capped and the
  ''' program font is applied.
  ''' </summary>
  Private Sub foglio_CurrentCellShowingDropDown(ByVal sender As Object, ByVal e As GridCurrentCellShowingDropDownEventArgs) Handles foglio.CurrentCellShowingDropDown

    ' Modificato 28/02/2024
    spegniPulsanti()

    ' If the sender is not a GridControlBase, TryCast returns Nothing and the handler does
    ' nothing.
    Dim grid As GridControlBase = TryCast(sender, GridControlBase)

    If grid IsNot Nothing Then

      Dim cell As GridCurrentCell = grid.CurrentCell

      'Seems to be a fairly dirty trick to cast the CellRenderer for current cell (which is the ActiveCurrentCellRenderer) to the GridComboBoxCellRenderer,
      'but since the ActiveCurrentCellRenderer functions more-or-less as the GridComboBoxCellRenderer, it works out great in this example.

      Dim renderer As GridComboBoxCellRenderer = TryCast(cell.Renderer, GridComboBoxCellRenderer)

      Dim oNum = renderer.ListBoxPart.Items.Count


      ' The list shows at most 15 rows: 40 items open 15 rows with scrolling, while 6 items open
      ' exactly 6.
      If oNum > 15 Then
        DirectCast(renderer.ListBoxPart, GridComboBoxListBoxPart).DropDownRows = 15
      Else
        DirectCast(renderer.ListBoxPart, GridComboBoxListBoxPart).DropDownRows = oNum
      End If


      DirectCast(renderer.ListBoxPart, ListBox).Font = Programma.fontNuovo

    End If

  End Sub


#End Region

#Region "Griglia"

  ''' <summary>
  ''' This handler is attached to VisibleChanged, so the columns are rearranged whenever the grid is
  ''' shown or hidden.
  ''' </summary>
  Private Sub foglio_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles foglio.VisibleChanged
    SistemaColonne()
  End Sub

  ''' <summary>
  ''' Allows only single-row selections and protects clickable columns from being reselected.
  ''' </summary>
  Private Sub foglio_SelectionChanging(ByVal sender As Object,
                                       ByVal e As GridSelectionChangingEventArgs) Handles foglio.SelectionChanging


    On Error Resume Next
    ' A click on a column header is cancelled, so whole columns cannot be selected.
    If e.ClickRange.IsCols Then
      e.Cancel = True
      Exit Sub
    End If

    ' Any range spanning more than one row is rejected, so selections stay on one row.
    If e.Range.Bottom <> e.Range.Top Then
      e.Cancel = True
      Exit Sub
    End If

    If foglio.Selections(0) Is Nothing Then Exit Sub

    ' When the current selection lies in column 1, a change is allowed only if that selection
    ' covers a single row.
    If GridRangeInfo.Col(1).Contains(foglio.Selections(0)) Then
      If foglio.Selections.Ranges(0).Bottom = foglio.Selections.Ranges(0).Top Then
      Else
        e.Cancel = True
        Exit Sub
      End If
    Else

      'aggiunto per evitare di modificare le colonne che controllano i raggruppamenti
      If e.ClickRange.Left = e.ClickRange.Right Then


        ' A single-column click on a clickable column inside the current selection is cancelled,
        ' so clicking there does not reselect the cell.
        If pColonne.listaColonneCliccabili.Contains(e.ClickRange.Left) AndAlso foglio.Selections.Ranges(
           0).Contains(e.ClickRange) Then
          e.Cancel = True
          Exit Sub
        End If
      End If
    End If

  End Sub

#End Region
End Class
