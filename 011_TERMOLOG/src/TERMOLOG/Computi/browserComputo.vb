' Shows one or more cost estimates, read from XML files in a temporary folder, as a read-only
' Syncfusion grid with three total rows at the bottom. The constructor builds the grid once, and
' New_Load resets it and picks a single estimate (Mostra) or a collective one
' (generaComputoCollettivo) by whether the guid string contains a pipe. Both paths use the same
' pipeline: Carica opens a file, ReadXml adds one row per item through aggiungiRigaComputo,
' calcolaTotaleNew sums those rows, and aggiungiRigaTotaleNew appends the totals. Column widths
' and the grid height are then recomputed so that every row is visible without inner scrolling.
Imports Syncfusion.Windows.Forms.Grid
Imports LOGICAL_STR_SolraDex.CPM.Classi
Imports System.Xml

Namespace TERMOLOG.Computi
Public Class browserComputo
    Inherits UserControl

#Region "Variabili"
    ''' <summary>
    ''' Built in initControlli; it has 8 columns (Mite, Listino, Codice, Descrizione, U.M., Prezzo,
    ''' Quantità, IVA), and row 0 is the header.
    ''' </summary>
    Private WithEvents grigliaComputi As GridControl
    ''' <summary>
    ''' Folder searched for files named "prev_" &amp; guid &amp; ".xml".
    ''' </summary>
    Private pFolderTemp As String
    Private pGuidComputo As String
    ''' <summary>
    ''' All prices, quantities and totals are written with this culture and parsed back with it, so
    ''' "1.234,50" round-trips as 1234.5.
    ''' </summary>
    Private itIT As Globalization.CultureInfo = Globalization.CultureInfo.CreateSpecificCulture("it-IT")
    Public Shadows Event doppioClick()
    ''' <summary>
    ''' Decides whether column 1 is shown and which column (1 or 2) is the first visible one, where
    ''' labels and the dashed left border go.
    ''' </summary>
    Private miteAttivo As Boolean = False
#End Region


#Region "Metodi Pubblici - Costruttori"
    ''' <summary>
    ''' The grid is built here while miteAttivo is still False, so column 1 starts hidden until
    ''' New_Load resets it.
    ''' </summary>
    Public Sub New(folderTemp As String)
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pFolderTemp = folderTemp
        initControlli()

    End Sub

    ''' <summary>
    ''' Routine eseguita ogni volta al primo caricamento della dialog
    ''' </summary>
    ''' <param name="guidComputo">Codice Guid dell'elenco computi associato al modello in esame. Se tutti i computi del modello servono al
    ''' calcolo del totale del modello viaerà passato un elenco di guid separati dal pipe (es: "|" + guid1 + "|" + guid2 + "|" ecc)</param>
    ''' <param name="miteAttivo">Se true, consente la modifica della selezione "MITE", mettendo così in evidenza i parametri MITE di secondo livello della scheda tecnica</param>
    ''' <remarks></remarks>
    Public Sub New_Load(guidComputo As String, miteAttivo As Boolean)
        ' miteAttivo must be set before svuotaGrigliaComputi, because initGrigliaComputi reads it
        ' to hide or show column 1.
        pGuidComputo = guidComputo
        Me.miteAttivo = miteAttivo
        svuotaGrigliaComputi()

        ' A pipe-separated list such as "|g1|g2|" splits into empty entries at both ends as well
        ' as g1 and g2; every entry is passed to Carica.
        If guidComputo.Contains("|") Then
            'Caso 1: computo collettivo
            generaComputoCollettivo(guidComputo.Split("|"c).ToList)
        Else
            'Caso 2: computo singolo
            Mostra()
        End If
    End Sub

#End Region

#Region "Metodi Privati"

#Region "Gestione Grafica"
    ''' <summary>
    ''' Runs once from the constructor; the fixed width of 554 is the base that both width
    ''' calculations subtract column widths from.
    ''' </summary>
    Private Sub initControlli()
        grigliaComputi = New GridControl
        initGrigliaComputi()

        grigliaComputi.Dock = DockStyle.Top
        grigliaComputi.VScrollBehavior = GridScrollbarMode.Automatic
        grigliaComputi.Width = 554

        Me.Controls.Add(grigliaComputi)
    End Sub

    ''' <summary>
    ''' Also runs on every New_Load, so it must fully reset the grid: PulisciGriglia clears it and
    ''' RowCount is set back to 0.
    ''' </summary>
    Private Sub initGrigliaComputi()
        Dim imageList As ImageList
        Strumenti.Griglia.initGriglia(grigliaComputi, BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Strumenti.Griglia.PulisciGriglia(grigliaComputi)

        ' Draws the dashed separator on the first visible header column: column 1 when MITE is
        ' active, otherwise column 2.
        grigliaComputi(0, IIf(miteAttivo, 1, 2)).Borders.Left = New GridBorder(GridBorderStyle.MediumRunDashes, Color.Silver)
        grigliaComputi.AlphaBlendSelectionColor = Color.FromArgb(222, 242, 250)
        grigliaComputi.EnterKeyBehavior = GridDirectionType.None
        grigliaComputi.Properties.GridLineColor = Color.Silver
        grigliaComputi.Properties.FixedLinesColor = Color.Silver

        ' Index order matters: aggiungiRigaComputo uses index 1 for a MITE row and 2 for a
        ' non-MITE row.
        imageList = New ImageList
        imageList.Images.Add(My.Resources.cancella)
        imageList.Images.Add(My.Resources.mite_on_24)
        imageList.Images.Add(My.Resources.mite_off_24)
        grigliaComputi.TableStyle.ImageList = imageList

        grigliaComputi.AllowDrop = True
        grigliaComputi.NumberedRowHeaders = False
        grigliaComputi.NumberedColHeaders = False
        grigliaComputi.ShowRowHeaders = False
        grigliaComputi.ListBoxSelectionMode = SelectionMode.One

        grigliaComputi.ColCount = 8
        grigliaComputi.RowCount = 0
        ' Column 1 (Mite) is hidden whenever miteAttivo is False.
        grigliaComputi.SetColHidden(1, 1, Not miteAttivo)

        grigliaComputi(0, 1).Text = "Mite"
        grigliaComputi(0, 2).Text = "Listino"
        grigliaComputi(0, 3).Text = "Codice"
        grigliaComputi(0, 4).Text = "Descrizione"
        grigliaComputi(0, 5).Text = "U.M."
        grigliaComputi(0, 6).Text = "Prezzo"
        grigliaComputi(0, 7).Text = "Quantità"
        grigliaComputi(0, 8).Text = "IVA"

        For k = 0 To grigliaComputi.ColCount
            grigliaComputi(0, k).TextColor = Color.Silver
            grigliaComputi(0, k).BackColor = Color.FromArgb(222, 242, 250)
        Next k
        ' The IVA column stays hidden; its text is still read by calcolaTotaleNew to compute tax.
        grigliaComputi.HideCols.SetRange(8, 8, True)


    End Sub

    ''' <summary>
    ''' With On Error Resume Next, any failing statement is skipped and the rest still runs, so
    ''' sizing happens even if loading fails.
    ''' </summary>
    Public Sub Mostra()
        ''Routine che apre il computo identificato dal codice guid nella cella corrente, leggendolo dal file xml
        Dim chiave As String

        On Error Resume Next
        chiave = IO.Path.Combine(pFolderTemp, "prev_" & Me.pGuidComputo & ".xml")

        ' Aggiornamento griglia
        grigliaComputi.BeginUpdate()
        ' Caricamento del layout
        If IO.File.Exists(chiave) Then
            ' Totals are added only after all item rows exist, because calcolaTotaleNew walks
            ' every row currently in the grid.
            Carica(chiave)
            Dim totaleSenzaIVA As Single
            Dim totaliva As Single
            calcolaTotaleNew(totaleSenzaIVA, totaliva)
            aggiungiRigaTotaleNew(totaleSenzaIVA, totaliva)
            sistemaLarghezzaColonneGrigliaComputi()
        End If
        ' Gives Descrizione whatever width the other columns leave; for example, 554 minus 400 for
        ' the others gives 154, and anything under 50 is raised to 50.
        Dim w As Integer = grigliaComputi.Width
        For c As Integer = 1 To grigliaComputi.ColCount
            If c = 4 Then Continue For
            w -= grigliaComputi.ColWidths(c)
        Next
        If w < 50 Then w = 50
        grigliaComputi.ColWidths(4) = w

        ' Adattamento delle altezze
        grigliaComputi.RowHeights.ResizeToFit(GridRangeInfo.Table, GridResizeToFitOptions.NoShrink)
        Dim h As Integer = 0
        ' Row 0 (the header) is included, so the grid grows exactly tall enough to show every row.
        For rn As Integer = 0 To grigliaComputi.RowCount
            h += grigliaComputi.RowHeights(rn)
        Next
        grigliaComputi.Height = h

        grigliaComputi.EndUpdate()
    End Sub

    ''' <summary>
    ''' Returns quietly if the file does not exist, which the collective path relies on for guids
    ''' with no file.
    ''' </summary>
    Public Sub Carica(nomeFileXML As String)
        On Error Resume Next
        Dim sr As IO.StreamReader
        Dim Reader As Xml.XmlTextReader

        Dim F As New IO.FileInfo(nomeFileXML)
        If Not F.Exists Then Exit Sub

        sr = New IO.StreamReader(nomeFileXML)
        Reader = New Xml.XmlTextReader(sr)
        ' With no resolver, the reader does not fetch external entities or DTDs named in the file.
        Reader.XmlResolver = Nothing

        ReadXml(Reader)
        Reader.Close()
        sr.Close()
    End Sub

    ''' <summary>
    ''' Expects a root "Computo", then "NumeroVoci", then for each item k elements suffixed with k
    ''' in the order checked below. Each check reads only when the current element has that name, so
    ''' an element out of order or missing is skipped. Example: NumeroVoci 2 reads Codice1 to
    ''' datimite1, then Codice2 to datimite2.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As Xml.XmlReader)
        On Error Resume Next

        Dim numeroVoci As Integer

        ' One Prodotto and one set of locals serve every item, so a field missing for item k keeps
        ' the value read for an earlier item.
        Dim Prodotto As New Prodotto
        Dim idListino As String, quantità As Double, progressivo As String
        Dim nonModificabile As Boolean, mite As Boolean
        Dim segnaposto As String
        Dim Formula As String = String.Empty
        reader.ReadStartElement("Computo")

        ' If NumeroVoci is absent, numeroVoci stays 0 and no rows are added.
        If reader.Name = "NumeroVoci" Then numeroVoci = reader.ReadElementString("NumeroVoci")

        For k As Integer = 1 To numeroVoci
            If reader.Name = "Codice" & k.ToString Then Prodotto.Codice = reader.ReadElementString("Codice" & k.ToString)
            If reader.Name = "ID" & k.ToString Then Prodotto.ID = reader.ReadElementString("ID" & k.ToString)
            If reader.Name = "Descrizione" & k.ToString Then Prodotto.DescrizioneCompleta = reader.ReadElementString("Descrizione" & k.ToString)
            If reader.Name = "IDListino" & k.ToString Then idListino = reader.ReadElementString("IDListino" & k.ToString)
            If reader.Name = "UM" & k.ToString Then Prodotto.UnitàMisura = reader.ReadElementString("UM" & k.ToString)
            If reader.Name = "Prezzo" & k.ToString Then Prodotto.Prezzo = reader.ReadElementString("Prezzo" & k.ToString)
            If reader.Name = "Quantita" & k.ToString Then quantità = reader.ReadElementString("Quantita" & k.ToString)
            If reader.Name = "IVA" & k.ToString Then Prodotto.IVA = reader.ReadElementString("IVA" & k.ToString)
            If reader.Name = "Progressivo" & k.ToString Then progressivo = reader.ReadElementString("Progressivo" & k.ToString)
            If reader.Name = "nonModificabile" & k.ToString Then nonModificabile = reader.ReadElementString("nonModificabile" & k.ToString)
            If reader.Name = "segnaposto" & k.ToString Then segnaposto = reader.ReadElementString("segnaposto" & k.ToString)
            If reader.Name = "Formula" & k.ToString Then Formula = reader.ReadElementString("Formula" & k.ToString)

            ' These grouping and MITE data elements are read only to move the reader past them;
            ' their values are discarded.
            If reader.Name = "raggUnit" & k.ToString Then reader.ReadElementString("raggUnit" & k.ToString)
            If reader.Name = "raggUnitDesc" & k.ToString Then reader.ReadElementString("raggUnitDesc" & k.ToString)
            If reader.Name = "raggCat" & k.ToString Then reader.ReadElementString("raggCat" & k.ToString)
            If reader.Name = "raggCatDesc" & k.ToString Then reader.ReadElementString("raggCatDesc" & k.ToString)
            If reader.Name = "raggInt" & k.ToString Then reader.ReadElementString("raggInt" & k.ToString)
            If reader.Name = "raggIntDesc" & k.ToString Then reader.ReadElementString("raggIntDesc" & k.ToString)
            If reader.Name = "mite" & k.ToString Then mite = reader.ReadElementString("mite" & k.ToString)
            If reader.Name = "datimite" & k.ToString Then reader.ReadElementString("datimite" & k.ToString)

            ' Runs once per k even if none of that item's elements matched; aggiungiRigaComputo
            ' filters out items with a blank U.M. or price.
            aggiungiRigaComputo(Prodotto, quantità, idListino, progressivo, nonModificabile, segnaposto, Formula, mite)
        Next

    End Sub

    ''' <summary>
    ''' Appends one item row at the bottom. Tags hold hidden data: column 1 holds nonModificabile,
    ''' column 3 the product ID, column 6 the formula, and column 7 the QTO type.
    ''' </summary>
    Private Sub aggiungiRigaComputo(ByVal prodotto As Prodotto, ByVal quantità As Double,
    ByVal idListino As String, ByVal progressivo As String, ByVal nonModificabile As Boolean, ByVal tipoQTO As String, ByVal formula As String,
    ByVal mite As Boolean)
        ' An item without a unit of measure or a price is dropped, so it never reaches the totals.
        If IsNothing(prodotto) Then Exit Sub
        If IsNothing(prodotto.UnitàMisura) Then Exit Sub
        If IsNothing(prodotto.Prezzo) Then Exit Sub
        If prodotto.UnitàMisura.Trim = "" Then Exit Sub
        If prodotto.Prezzo.Trim = "" Then Exit Sub

        ' Aggiungi prodotto alla griglia di riepilogo
        Dim r As Integer
        ' The new row index equals the new RowCount, because row 0 is the header.
        grigliaComputi.RowCount += 1
        ' Per le righe aggiunte successivamente mediante addRowsInDetail() non vengono rispettate 
        ' le proprietà delle colonne
        ' Vedi- [GRID-4414] Added rows through AddRowsInDetail(int, bool) method does not consider
        ' the cell/column properties 
        r = grigliaComputi.RowCount

        grigliaComputi(r, 1).CellType = GridCellTypeName.Image
        grigliaComputi(r, 2).CellType = GridCellTypeName.Static
        grigliaComputi(r, 3).CellType = GridCellTypeName.Static
        grigliaComputi(r, 4).CellType = GridCellTypeName.Static
        grigliaComputi(r, 5).CellType = GridCellTypeName.Static
        grigliaComputi(r, 6).CellType = GridCellTypeName.Static
        grigliaComputi(r, 7).CellType = GridCellTypeName.Static
        grigliaComputi(r, 8).CellType = GridCellTypeName.Static

        grigliaComputi.ColStyles(6).CellValueType = GetType(String)
        grigliaComputi.ColStyles(7).CellValueType = GetType(String)
        grigliaComputi.ColStyles(8).CellValueType = GetType(String)

        grigliaComputi(r, 1).HorizontalAlignment = GridHorizontalAlignment.Center
        grigliaComputi(r, 2).HorizontalAlignment = GridHorizontalAlignment.Center
        grigliaComputi(r, 3).HorizontalAlignment = GridHorizontalAlignment.Center
        grigliaComputi(r, 4).HorizontalAlignment = GridHorizontalAlignment.Left
        grigliaComputi(r, 5).HorizontalAlignment = GridHorizontalAlignment.Center
        grigliaComputi(r, 6).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(r, 7).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(r, 8).HorizontalAlignment = GridHorizontalAlignment.Right

        grigliaComputi(r, 1).ImageIndex = IIf(mite, 1, 2)
        grigliaComputi(r, 1).ImageSizeMode = GridImageSizeMode.Normal
        grigliaComputi(r, 1).Tag = nonModificabile

        If Not IsNothing(idListino) Then grigliaComputi(r, 2).Text = idListino Else grigliaComputi(r, 2).Text = ""
        grigliaComputi(r, 3).Text = prodotto.Codice
        grigliaComputi(r, 3).Tag = prodotto.ID
        grigliaComputi(r, 4).Text = prodotto.DescrizioneCompleta
        grigliaComputi(r, 5).Text = prodotto.UnitàMisura
        ' The price string is converted to a number and re-formatted, for example 1234.5 becomes
        ' "1.234,50"; calcolaTotaleNew parses this text back with itIT.
        grigliaComputi(r, 6).Text = CDbl(prodotto.Prezzo).ToString("#,0.00", itIT)
        grigliaComputi(r, 6).Tag = formula
        grigliaComputi(r, 7).Text = quantità.ToString("#,0.00", itIT)
        grigliaComputi(r, 7).Tag = tipoQTO
        grigliaComputi(r, 8).Text = prodotto.IVA

        For k = 1 To grigliaComputi.ColCount
            grigliaComputi(r, k).Font.Size = 10
        Next

        grigliaComputi(r, IIf(miteAttivo, 1, 2)).Borders.Left = New GridBorder(GridBorderStyle.MediumRunDashes, Color.Silver)

        grigliaComputi.Model.RowHeights.ResizeToFitOptimized(GridRangeInfo.Row(r), GridResizeToFitOptions.None)
        ' Rows are never shorter than 40 pixels, even when their text would fit in less.
        If grigliaComputi.GetRowHeight(r) < 40 Then grigliaComputi.SetRowHeight(r, r, 40)
    End Sub

    ''' <summary>
    ''' Appends three rows after the items: net total, IVA and gross total. On each row the label
    ''' spans from the first visible column through 5, and the amount spans 6 to 7.
    ''' </summary>
    Private Sub aggiungiRigaTotaleNew(ByVal TotaleSenzaIVA As Single, ByVal TotaleIVA As Single)

        'TOTALE SENZA IVA
        Dim r As Integer = grigliaComputi.RowCount
        grigliaComputi.RowCount += 3
        r = r + 1
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(r, IIf(miteAttivo, 1, 2), r, 5))
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(r, 6, r, 7))

        grigliaComputi(r, 1).CellType = GridCellTypeName.Static
        grigliaComputi(r, 6).CellType = GridCellTypeName.Static
        grigliaComputi(r, 9).CellType = GridCellTypeName.Static

        grigliaComputi.ColStyles(6).CellValueType = GetType(String)

        grigliaComputi(r, 1).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(r, 6).HorizontalAlignment = GridHorizontalAlignment.Right

        ' Column 1 always gets the label, even when hidden, because èRigaTotale recognizes total
        ' rows by column 1 text.
        grigliaComputi(r, 1).Text = "Totale senza IVA"
        grigliaComputi(r, IIf(miteAttivo, 1, 2)).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(r, IIf(miteAttivo, 1, 2)).Text = "Totale senza IVA"
        ' A Tag of True in column 1 gives total rows the same flag as non-editable item rows.
        grigliaComputi(r, 1).Tag = True
        grigliaComputi(r, 6).Text = TotaleSenzaIVA.ToString("#,0.00", itIT)

        'IVA
        r = r + 1
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(r, IIf(miteAttivo, 1, 2), r, 5))
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(r, 6, r, 7))

        grigliaComputi(r, 1).CellType = GridCellTypeName.Static
        grigliaComputi(r, 6).CellType = GridCellTypeName.Static
        grigliaComputi(r, 9).CellType = GridCellTypeName.Static

        grigliaComputi.ColStyles(6).CellValueType = GetType(String)

        grigliaComputi(r, 1).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(r, 6).HorizontalAlignment = GridHorizontalAlignment.Right

        grigliaComputi(r, 1).Text = "IVA"
        grigliaComputi(r, IIf(miteAttivo, 1, 2)).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(r, IIf(miteAttivo, 1, 2)).Text = "IVA"
        grigliaComputi(r, 1).Tag = True
        grigliaComputi(r, 6).Text = TotaleIVA.ToString("#,0.00", itIT)

        'TOTALE CON IVA
        r = r + 1
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(r, IIf(miteAttivo, 1, 2), r, 5))
        grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(r, 6, r, 7))

        grigliaComputi(r, 1).CellType = GridCellTypeName.Static
        grigliaComputi(r, 6).CellType = GridCellTypeName.Static
        grigliaComputi(r, 9).CellType = GridCellTypeName.Static

        grigliaComputi.ColStyles(6).CellValueType = GetType(String)

        grigliaComputi(r, 1).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(r, 6).HorizontalAlignment = GridHorizontalAlignment.Right

        grigliaComputi(r, 1).Text = "Totale con IVA"
        grigliaComputi(r, IIf(miteAttivo, 1, 2)).HorizontalAlignment = GridHorizontalAlignment.Right
        grigliaComputi(r, IIf(miteAttivo, 1, 2)).Text = "Totale con IVA"
        grigliaComputi(r, 1).Tag = True
        ' For example, a net total of 30 and IVA of 6.6 show as "30,00", "6,60" and "36,60".
        grigliaComputi(r, 6).Text = (TotaleSenzaIVA + TotaleIVA).ToString("#,0.00", itIT)

        ' k = 2, 1, 0 visits the three rows just added, from the first (r-2) to the last (r).
        For k = 2 To 0 Step -1
            For c = 1 To grigliaComputi.ColCount
                grigliaComputi(r - k, c).Font.Size = 10
            Next
            grigliaComputi(r - k, IIf(miteAttivo, 1, 2)).Borders.Left = New GridBorder(GridBorderStyle.MediumRunDashes, Color.Silver)
            grigliaComputi.Model.RowHeights.ResizeToFitOptimized(GridRangeInfo.Row(r - k), GridResizeToFitOptions.None)
            grigliaComputi.SetRowHeight(r - k, r - k, 40)
        Next
    End Sub
    ''' <summary>
    ''' With the fixed widths, Descrizione gets 554 - 40 - 60 - 60 - 50 - 65 - 65 = 214, minus the
    ''' scrollbar width when a vertical scrollbar shows.
    ''' </summary>
    Public Sub sistemaLarghezzaColonneGrigliaComputi()
        If IsNothing(grigliaComputi) Then Exit Sub

        grigliaComputi.ColWidths(1) = 40
        grigliaComputi.ColWidths(2) = 60
        grigliaComputi.ColWidths(3) = 60
        grigliaComputi.ColWidths(5) = 50
        grigliaComputi.ColWidths(6) = 65
        grigliaComputi.ColWidths(7) = 65
        ' Ricalcola la dimensione della descrizione
        grigliaComputi.ColWidths(4) = grigliaComputi.Width - grigliaComputi.ColWidths(1) - grigliaComputi.ColWidths(2) - grigliaComputi.ColWidths(3) -
                                      grigliaComputi.ColWidths(5) - grigliaComputi.ColWidths(6) - grigliaComputi.ColWidths(7) -
                                      IIf(grigliaComputi.VScroll, SystemInformation.VerticalScrollBarWidth, 0)
    End Sub

    ''' <summary>
    ''' Used by New_Load so that each load starts from an empty grid with the current MITE layout.
    ''' </summary>
    Private Sub svuotaGrigliaComputi()
        initGrigliaComputi()
        sistemaLarghezzaColonneGrigliaComputi()
    End Sub

    Private Function calcolaTotale() As Double
        Dim tot As Double = 0.0

        For r As Integer = 1 To grigliaComputi.RowCount
            If Not IsNothing(grigliaComputi(r, 1).Control) Then Continue For
            If grigliaComputi(r, 1).Text.ToUpper.Trim = "TOTALE" Then Continue For
            tot += grigliaComputi(r, 6).Text * grigliaComputi(r, 7).Text
        Next

        Return tot
    End Function

    ''' <summary>
    ''' Returns the gross total and passes the net total and the tax back ByRef; the callers here
    ''' use only the ByRef values. Rows whose column 1 hosts a control, and the total rows, are
    ''' skipped. Example: price 10,00, quantity 3 and IVA 22 give 30 net plus 6.6 tax.
    ''' </summary>
    Private Function calcolaTotaleNew(ByRef TotaleSenzaIVA As Single, ByRef TotaleIVA As Single) As Single
        Dim tot As Single = 0
        Dim totr As Single
        Dim iva As Single
        TotaleIVA = 0
        TotaleSenzaIVA = 0

        For r As Integer = 1 To grigliaComputi.RowCount
            If Not IsNothing(grigliaComputi(r, 1).Control) Then Continue For
            If èRigaTotale(r) Then Continue For
            ' The text was formatted in it-IT and is parsed in it-IT, so "1.234,50" reads back
            ' as 1234.5.
            totr = Single.Parse(grigliaComputi(r, 6).Text, itIT) * Single.Parse(grigliaComputi(r, 7).Text, itIT)
            TotaleSenzaIVA += totr
            tot += totr
            ' A blank IVA cell adds no tax for that row.
            If grigliaComputi(r, 8).Text.Trim = "" Then

            Else
                iva = totr * (CSng(grigliaComputi(r, 8).Text) / 100)
                TotaleIVA += iva
                tot += iva
            End If
        Next

        Return tot
    End Function

    ''' <summary>
    ''' Matches "Totale senza IVA" and "Totale con IVA" by containing "TOTALE", and the IVA row by
    ''' an exact match, ignoring case and surrounding spaces.
    ''' </summary>
    Private Function èRigaTotale(ByVal r As Integer) As Boolean
        Return grigliaComputi(r, 1).Text.ToUpper.Trim.Contains("TOTALE") OrElse grigliaComputi(r, 1).Text.ToUpper.Trim = "IVA"
    End Function

    ''' <summary>
    ''' Loads every listed estimate into the same grid one after another, so their items are
    ''' concatenated before a single set of totals is added.
    ''' </summary>
    Private Sub generaComputoCollettivo(listaGUID As List(Of String))
        grigliaComputi.BeginUpdate()

        'carica su griglia i computi singoli che formano il computo complessivo 
        For Each guid As String In listaGUID
            ' Guids with no matching file, including empty entries from the split, add nothing
            ' because Carica exits early.
            Carica(IO.Path.Combine(pFolderTemp, "prev_" & guid & ".xml"))
        Next

        'ricalcola i numeri progressivi
        ricalcolaProgressivi()

        'calcola il totale complessivo del computo cumulativo
        Dim TotaleSenzaIVA As Single
        Dim totaliva As Single
        calcolaTotaleNew(TotaleSenzaIVA, totaliva)
        aggiungiRigaTotaleNew(TotaleSenzaIVA, totaliva)
        sistemaLarghezzaColonneGrigliaComputi()

        ' Adattamento delle altezze
        Dim h As Integer = 0
        For rn As Integer = 0 To grigliaComputi.RowCount
            h += grigliaComputi.RowHeights(rn)
        Next
        grigliaComputi.Height = h

        grigliaComputi.EndUpdate()
    End Sub

    ''' <summary>
    ''' Numbering must run before the total rows are appended, because it overwrites column 1 on
    ''' every row, and column 1 text is how total rows are recognized.
    ''' </summary>
    Private Sub ricalcolaProgressivi()
        ' Rows get 10, 20, 30 and so on; for example, row 3 becomes "30".
        Dim progressivo As Integer = 10

        For r As Integer = 1 To grigliaComputi.RowCount
            grigliaComputi(r, 1).Text = progressivo.ToString
            progressivo += 10
        Next
    End Sub
#End Region

#Region "Eventi"
    Private Sub grigliaComputi_KeyDown(sender As Object, e As KeyEventArgs) Handles grigliaComputi.KeyDown
        ' Marking Delete and Cancel as handled stops the grid from acting on them, so the cells
        ' cannot be cleared from the keyboard.
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Cancel Then e.Handled = True
    End Sub

    Private Sub grigliaComputi_CellDoubleClick(sender As Object, e As GridCellClickEventArgs) Handles grigliaComputi.CellDoubleClick
        ' Raised for a double click on any cell, the header included; no row or column is passed
        ' on.
        RaiseEvent doppioClick()
    End Sub
#End Region

#End Region


End Class
End Namespace
