' Imports the dispersion rows of a spreadsheet into the current project. The user picks a .xls or
' .xlsx file, every worksheet is copied into gridDispersioni, and each field combo is filled with
' the grid's column headers and preset by matching header text. When the wizard finishes, Registra
' walks the grid from row iin and reads the column chosen in each combo. It looks up a matching
' structure in frmMAIN.ilProgetto.strutture and appends a clDispersione to
' frmMAIN.ilProgetto.dispersioni. The order is fixed: initForm creates the zoom helper before any
' import, Importa_XLS fills the header row that RiempiCombo and PresettaCombo read, and the Next
' handler sets iin before Registra runs.
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.XlsIO
Imports System.IO
Imports System.Collections.Generic
Public Class frmImportaDispersioniExcel

    ''' <summary>
    ''' Path of the chosen workbook; an empty string means no file, and Importa_XLS, the Next
    ''' handler and btnSfoglia_Click all test for that.
    ''' </summary>
    Private pNomeFile As String
    Private pFolderTemp As String
    ''' <summary>
    ''' First grid row Registra reads: 2 leaves out the header kept at row 1, and 1 includes it. It
    ''' is overwritten from chkSaltaPrimaRiga when WizardPage3 is left with Next.
    ''' </summary>
    Private iin As Integer = 2
    Private incrementale As Integer = 0
    Private Enum COL_TAB_STRU
        TIPO = 1
        NOME = 2
        TIPOLOGIA_A = 3
        TIPOLOGIA_B = 4
        SPESSORE = 5
        TRASMITTANZA = 6
    End Enum
    Private crono As Integer = 500
    ''' <summary>
    ''' Created in initForm; Importa_XLS and gridZoom call it, so neither may run before the
    ''' constructor has finished.
    ''' </summary>
    Private zoom As Syncfusion.GridHelperClasses.ZoomGrid
    ''' <summary>
    ''' Start folder for the open dialog; when empty the projects folder is used. It is updated to
    ''' the folder of each picked file, so the next dialog on this instance reopens there.
    ''' </summary>
    Public folderXLS As String

    ''' <summary>
    ''' Values start at 1, so the default value 0 of this enum belongs to no member.
    ''' </summary>
    Private Enum E_TIPO_STRUTTURA
        PARETE = 1
        FINESTRA = 2
        PAVIMENTO = 3
        COPERTURA = 4
        PORTA = 5
        CASSONETTO = 6
        SOFFITTO = 7
        PONTE = 8
    End Enum

    Public Enum E_TELAIO_SERRAMENTO
        POLIURETANO
        PVC
        LEGNO_DURO
        LEGNO_TENERO
        METALLO
        METALLO_CON_TAGLIO_TERMICO
    End Enum

    Public Enum E_VETRO_SERRAMENTO
        VETRO_SINGOLO
        DOPPIO_VETRO
        DOPPIO_VETRO_BASSO_EMISSIVO
        TRIPLO_VETRO
        TRIPLO_VETRO_BASSO_EMISSIVO
    End Enum

    ''' <summary>
    ''' Rebuilds gridDispersioni from pNomeFile and refills every column combo. Under On Error
    ''' Resume Next a failing statement is skipped and the next one runs, so the method still
    ''' reaches the end and hides the wait panel.
    ''' </summary>
    Private Sub Importa_XLS()

        On Error Resume Next

        If pNomeFile = "" Then Exit Sub

        If Not File.Exists(pNomeFile) Then Exit Sub

        zoom.zoomGrid("100")
        txtZoom.Text = "100"

        ' FileShare.ReadWrite lets the file be read while another program holds it open for
        ' writing. The bytes are copied into memory and the stream is closed before parsing, so
        ' the workbook is opened from a MemoryStream and the file is not held during conversion.
        Dim fs As New FileStream(pNomeFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

        If IsNothing(fs) Then
            MsgBox("Il file non è accessibile")
            pNomeFile = ""
            Exit Sub
        End If

        Dim byteData() As Byte
        ReDim byteData(fs.Length)

        fs.Read(byteData, 0, fs.Length)
        fs.Close()

        ' Shows the wait panel over the form; DoEvents lets it paint before the long conversion
        ' blocks the UI thread.
        Panel_1.Visible = True
        PanelWait.Visible = True
        PanelWait.Dock = DockStyle.Fill
        PanelWait.BringToFront()
        System.Windows.Forms.Application.DoEvents()

        ' The grid is made editable while cells are written, and is set back to BrowseOnly at the
        ' end.
        gridDispersioni.BrowseOnly = False

        Dim engine As ExcelEngine = New ExcelEngine
        Dim xlsApplication As IApplication = engine.Excel
        Dim Workbook As IWorkbook = xlsApplication.Workbooks.Open(New MemoryStream(byteData), ExcelOpenType.Automatic)
        Dim excelConverter As GridExcelConverterControl = New GridExcelConverterControl
        ' Shared across all worksheets. The first row whose column 1 starts with "ui" sets it, so
        ' only that header row is kept and every later "ui" row, on any sheet, is dropped.
        Dim legge_Js As Boolean = False

        ' Starts from an empty grid each time, so picking another file replaces the data rather
        ' than appending to it.
        Me.gridDispersioni.ClearCells(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table, True)
        Me.gridDispersioni.ColCount = 0
        Me.gridDispersioni.RowCount = 0

        ' TRASCRIZIONE DATI
        For Each Worksheet As IWorksheet In Workbook.Worksheets
            Dim modelSheet As GridModel = New GridModel
            excelConverter.ExcelToGrid(Worksheet, modelSheet)

            ' Adatta le colonne
            If modelSheet.ColCount > Me.gridDispersioni.ColCount Then
                Me.gridDispersioni.Cols.InsertRange(Me.gridDispersioni.ColCount, modelSheet.ColCount - Me.gridDispersioni.ColCount)
            End If

            ' Example with two sheets, each holding a "UI" header and three data rows: grid row 1
            ' is the first header, rows 2-4 and 6-8 are data, and rows 5 and 9 are the blank
            ' separators added after each sheet.
            For i = 1 To modelSheet.RowCount

                ' A row starting with "legenda" ends this sheet only; the rows below it are not
                ' copied, and the outer loop goes on to the next sheet.
                If modelSheet(i, 1).Text.ToLower.StartsWith("legenda") Then
                    Exit For
                End If

                If modelSheet(i, 1).Text.ToLower.StartsWith("ui") Then
                    If legge_Js = True Then
                        Continue For
                    End If
                    legge_Js = True
                End If

                ' One row is appended per kept source row. After the insert, RowCount is the index
                ' of the new row, which receives every cell of row i.
                Me.gridDispersioni.Rows.InsertRange(Me.gridDispersioni.RowCount + 1, 1)

                For j = 1 To modelSheet.ColCount
                    Me.gridDispersioni(Me.gridDispersioni.RowCount, j) = modelSheet(i, j)
                Next
            Next

            ' Blank separator after each sheet; Registra skips it through isRigaVuota.
            Me.gridDispersioni.Rows.InsertRange(Me.gridDispersioni.RowCount + 1, 1)
        Next

        ' The Static cell type displays the copied values without an editing control.
        For i = 1 To gridDispersioni.ColCount
            gridDispersioni.ColStyles(i).CellType = "Static"
        Next

        Me.gridDispersioni.CurrentCell.SetCurrentCellNoActivate(1, 1)
        Me.gridDispersioni.TopRowIndex = 1
        Me.gridDispersioni.LeftColIndex = 1
        Me.gridDispersioni.Refresh()

        ' RiempiCombo must run before PresettaCombo. It rebuilds each list so that item k names
        ' grid column k, and PresettaCombo then picks an index by header text.
        RiempiCombo(cmbLocale)
        RiempiCombo(cmbTipo)
        RiempiCombo(cmbNome)
        RiempiCombo(cmbVerso)
        RiempiCombo(cmbSpessore)
        RiempiCombo(cmbOrientamento)
        RiempiCombo(cmbArea)
        RiempiCombo(cmbLunghezza)
        RiempiCombo(cmbH1)
        RiempiCombo(cmbH2)

        PresettaCombo(cmbLocale, "locale")
        PresettaCombo(cmbTipo, "tipo")
        PresettaCombo(cmbNome, "nome")
        PresettaCombo(cmbVerso, "disperde")
        PresettaCombo(cmbSpessore, "spessore")
        PresettaCombo(cmbOrientamento, "or")
        ' The trailing space in "a " and "l " keeps the prefix search from matching headers such
        ' as "altezza" or "locale", while a header like "A [m²]" still matches.
        PresettaCombo(cmbArea, "a ")
        PresettaCombo(cmbLunghezza, "l ")
        PresettaCombo(cmbH1, "h1")
        PresettaCombo(cmbH2, "h2")

        Me.gridDispersioni.BrowseOnly = True

        PanelWait.Visible = False

    End Sub

    ''' <summary>
    ''' Selects the item whose grid column has row-1 text equal to nome, ignoring case; failing
    ''' that, it takes the first column whose header starts with nome. The selected index is the
    ''' column number, which lines up only because RiempiCombo puts "-" at item 0. With no match,
    ''' the combo keeps item 0.
    ''' </summary>
    Private Sub PresettaCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal nome As String)
        On Error Resume Next

        nome = nome.ToLower

        'cerco nella prima riga se esiste una colonna con il nome uguale
        Dim i As Integer
        For i = 1 To gridDispersioni.ColCount
            If gridDispersioni(1, i).Text.ToLower = nome Then
                cmb.SelectedIndex = i
                Exit Sub
            End If
        Next

        'cerco nella prima riga se esiste una colonna con il nome che inizia con nome
        For i = 1 To gridDispersioni.ColCount
            If gridDispersioni(1, i).Text.ToLower.StartsWith(nome) Then
                cmb.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills the combo with "-" followed by one item for each grid column from 1 to 201. Each item
    ''' is the text of header row 1, or a spreadsheet-style label when that text is empty. Item k
    ''' therefore stands for grid column k, and Registra uses SelectedIndex directly as a column
    ''' number.
    ''' </summary>
    Private Sub RiempiCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next

        Dim stringa As String
        Dim j As Integer = 0
        Dim x As String = ""
        cmb.Items.Clear()
        cmb.Items.Add("-")
        Dim z As Integer
        ' Labels run from Colonna A to Colonna Z for i from 0 to 25. At j = 26 the prefix x
        ' becomes Chr(65 + z), with z starting at 0, so i = 26 gives Colonna AA and i = 52 gives
        ' Colonna BA.
        For i = 0 To 200

            stringa = "Colonna " & x & Chr(65 + j)
            If gridDispersioni(1, i + 1).Text <> "" Then stringa = gridDispersioni(1, i + 1).Text
            j = j + 1
            If j = 26 Then
                x = Chr(65 + z)
                z = z + 1
                j = 0
            End If
            cmb.Items.Add(stringa)
        Next

        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Asks for the workbook and records it in pNomeFile; a cancelled dialog sets pNomeFile to "",
    ''' which btnSfoglia_Click reads as nothing to import. The grid's rows are cleared first, so
    ''' after a cancel the grid stays empty.
    ''' </summary>
    Private Sub ChiediFile()
        On Error Resume Next
        gridDispersioni.RowCount = 0
        Dim fd As OpenFileDialog = New OpenFileDialog()
        Dim retval As DialogResult

        fd.Title = "Selezionare il file da importare"
        ' IIf evaluates both branches, so Folder_Progetti is read even when folderXLS is used.
        fd.InitialDirectory = IIf(folderXLS <> "", folderXLS, TERMOLOG.Strumenti.Programma.Folder_Progetti)
        fd.Filter = "Foglio di calcolo (*.xls;*.xlsx)|*.xls;*.xlsx"

        retval = fd.ShowDialog

        If retval = System.Windows.Forms.DialogResult.OK Then
            pNomeFile = fd.FileName
            lblnomefile.Text = pNomeFile
            folderXLS = IO.Path.GetDirectoryName(pNomeFile)
        Else
            pNomeFile = ""
        End If

    End Sub
    ''' <summary>
    ''' Turns each grid row from iin onward into a clDispersione added to the project. A row is
    ''' skipped when it is blank, or when base, height or thickness is present but not a number. It
    ''' is also skipped when no project structure matches. On Error Resume Next makes any failing
    ''' statement fall through to the next one.
    ''' </summary>
    Private Sub Registra()

        On Error Resume Next

        ' The status form is shown modeless, with Maximum 1 and cancelling disabled, and Using
        ' disposes it when the loop ends.
        Using statusForm As New TERMOLOG.Strumenti.frmStatus
            statusForm.Stato = "Importazione in corso"
            statusForm.AnnullaAbilitato = False
            statusForm.Maximum = 1
            statusForm.Value = 0
            statusForm.Avanza("")

            statusForm.Show(Me)

            ' Each index is the grid column chosen in the matching combo, because item k of the
            ' lists built by RiempiCombo is column k; item 0, "-", gives column 0.
            Dim iLocale As Integer = cmbLocale.SelectedIndex
            Dim iTipo As Integer = cmbTipo.SelectedIndex
            Dim iNome As Integer = cmbTipo.SelectedIndex
            Dim iDisperde As Integer = cmbVerso.SelectedIndex
            Dim iSpessore As Integer = cmbSpessore.SelectedIndex
            Dim iOrient As Integer = cmbOrientamento.SelectedIndex
            Dim iArea As Integer = cmbArea.SelectedIndex
            Dim iBase As Integer = cmbLunghezza.SelectedIndex
            Dim iAltezza1 As Integer = cmbH1.SelectedIndex
            Dim iAltezza2 As Integer = cmbH2.SelectedIndex


            Dim verso As String
            Dim orient As String
            ' Starts at iin, so with the kept header in row 1 a start of 2 leaves that header out.
            For riga = iin To Me.gridDispersioni.RowCount

                ' A "legenda" row stops the whole import, while blank rows such as the per-sheet
                ' separators are only skipped.
                If isFineFoglioExcel(riga) Then Exit For
                If isRigaVuota(riga) Then Continue For

                Dim DispersioneIN As New ProgettoPDC.clDispersione
                Dim spessore As Single
                Dim baseOPorta As Single
                Dim altezzaOPorta As Single
                Dim sup As Single

                Dim Cod_strati As ProgettoPDC.clStruttura

                DispersioneIN.locale = Me.gridDispersioni(riga, iLocale).Text
                DispersioneIN.tipo = Me.gridDispersioni(riga, iTipo).Text
                DispersioneIN.beta = 0.9

                ' An empty cell counts as 0. A non-empty cell that does not parse drops the whole
                ' row through Continue For, with no default value; the same holds for height and
                ' thickness below.
                If String.IsNullOrEmpty(gridDispersioni(riga, iBase).Text) Then
                    baseOPorta = 0.0
                Else
                    ' This string to Single parsing follows the current culture's decimal
                    ' separator. The area below uses ConvertiNum instead.
                    If Not Single.TryParse(gridDispersioni(riga, iBase).Text, baseOPorta) Then Continue For
                End If

                If String.IsNullOrEmpty(gridDispersioni(riga, iAltezza1).Text) Then
                    altezzaOPorta = 0.0
                Else
                    If Not Single.TryParse(gridDispersioni(riga, iAltezza1).Text, altezzaOPorta) Then Continue For
                End If

                If String.IsNullOrEmpty(gridDispersioni(riga, iSpessore).Text) Then
                    spessore = 0.0
                Else
                    If Not Single.TryParse(gridDispersioni(riga, iSpessore).Text, spessore) Then Continue For
                End If

                ' The area goes through ConvertiNum on FormattedText, so both "12,5" and "12.5"
                ' give 12.5, and text with no leading number gives 0 instead of skipping the row.
                If String.IsNullOrEmpty(gridDispersioni(riga, iArea).Text) Then
                    sup = 0.0
                Else
                    sup = ConvertiNum(gridDispersioni(riga, iArea).FormattedText)
                End If

                verso = gridDispersioni(riga, iDisperde).Text
                orient = gridDispersioni(riga, iOrient).Text

                ' tipo is compared in lower case, so "Serramento" and "SERRAMENTO" both take the
                ' window branch; every branch skips the row when no structure matches.
                Select Case DispersioneIN.tipo.ToLower()
                    Case "serramento"
                        Dim FinestraNotaInTabella_serramento As ProgettoPDC.clStruttura
                        ' Metres from the sheet are scaled by 100 to compare with the structure's
                        ' L and H1, the same factor used to divide them below. A 1.2 by 1.5 row
                        ' looks for L = 120 and H1 = 150, with exact equality after rounding to
                        ' two decimals.
                        FinestraNotaInTabella_serramento = dammiFinestra(Math.Round(baseOPorta * 100, 2), Math.Round(altezzaOPorta * 100, 2))
                        If IsNothing(FinestraNotaInTabella_serramento) Then
                            Continue For
                        End If
                        DispersioneIN.beta = 90
                        DispersioneIN.indetrazione = True
                        Cod_strati = FinestraNotaInTabella_serramento
                    Case "parete"
                        Dim CodStrutturainTabella As ProgettoPDC.clStruttura
                        ' Opaque lookup by type, exact thickness and exact verso text; for example
                        ' Parete with thickness 0.3 and verso Esterno.
                        CodStrutturainTabella = dammiOpaca(DispersioneIN.tipo, spessore, verso)
                        If IsNothing(CodStrutturainTabella) Then
                            Continue For
                        End If
                        DispersioneIN.beta = 90
                        Cod_strati = CodStrutturainTabella
                    Case "porta"
                        Dim CodStrutturainTabella As ProgettoPDC.clStruttura
                        CodStrutturainTabella = dammiOpaca(DispersioneIN.tipo, spessore, verso)
                        If IsNothing(CodStrutturainTabella) Then
                            Continue For
                        End If
                        DispersioneIN.beta = 90
                        DispersioneIN.indetrazione = True
                        Cod_strati = CodStrutturainTabella
                    ' Any type other than serramento, parete or porta, such as pavimento or
                    ' copertura, gets beta 0 after the same opaque lookup.
                    Case Else
                        Dim CodStrutturainTabella As ProgettoPDC.clStruttura
                        CodStrutturainTabella = dammiOpaca(DispersioneIN.tipo, spessore, verso)
                        If IsNothing(CodStrutturainTabella) Then
                            Continue For
                        End If
                        DispersioneIN.beta = 0
                        Cod_strati = CodStrutturainTabella
                End Select

                ' sole is 0 only when the structure's verso reads esterno in any case; every other
                ' verso, including an empty one, gives 3.
                Select Case Cod_strati.verso.ToLower
                    Case "esterno"
                        DispersioneIN.sole = 0
                    Case Else
                        DispersioneIN.sole = 3
                End Select

                ' Name, verso, U and type come from the matched structure, not from the sheet, so
                ' the row's tipo text is replaced by the structure's own.
                DispersioneIN.nome = Cod_strati.nome
                DispersioneIN.verso = Cod_strati.verso
                DispersioneIN.U = Cod_strati.U
                DispersioneIN.Yie = 0
                DispersioneIN.orienta = orient
                DispersioneIN.colore = 1
                DispersioneIN.protetto = 0
                DispersioneIN.tipo = Cod_strati.tipo
                ' Structure dimensions are stored divided by 100, so L = 120 becomes 1.2.
                DispersioneIN.L = Cod_strati.L / 100
                DispersioneIN.H1 = Cod_strati.H1 / 100

                ' The area always comes from the sheet, even for a window whose size came from the
                ' structure.
                DispersioneIN.sup = sup

                DispersioneIN.guidStruttura = Cod_strati.guid
                DispersioneIN.iddb = Cod_strati.iddb

                DispersioneIN.precalcolata = Cod_strati.precalcolata

                ' Each accepted row is appended in grid order, so importing the same file twice
                ' adds its rows twice.
                frmMAIN.ilProgetto.dispersioni.Add(DispersioneIN)
            Next
        End Using

    End Sub
    ''' <summary>
    ''' Returns the first structure, in list order, that matches on three tests: tipo equal ignoring
    ''' case, S exactly equal to spessore as a Single, and verso equal with case. It returns Nothing
    ''' when none does, which Registra treats as a skip.
    ''' </summary>
    Private Function dammiOpaca(ByVal tipo As String, ByVal spessore As Single, ByVal verso As String) As ProgettoPDC.clStruttura
        For i = 0 To frmMAIN.ilProgetto.strutture.Count - 1
            If frmMAIN.ilProgetto.strutture(i).tipo.ToLower = tipo.ToLower Then
                If frmMAIN.ilProgetto.strutture(i).S = spessore Then
                    If frmMAIN.ilProgetto.strutture(i).verso = verso Then
                        Return frmMAIN.ilProgetto.strutture(i)
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the first structure of tipo "finestra" (in any case) whose L and H1 equal the given
    ''' values exactly, or Nothing.
    ''' </summary>
    Private Function dammiFinestra(ByVal larghezza As Single, ByVal h1 As Single) As ProgettoPDC.clStruttura
        For i = 0 To frmMAIN.ilProgetto.strutture.Count - 1
            If frmMAIN.ilProgetto.strutture(i).tipo.ToLower = "finestra" Then
                If frmMAIN.ilProgetto.strutture(i).L = larghezza Then
                    If frmMAIN.ilProgetto.strutture(i).H1 = h1 Then
                        Return frmMAIN.ilProgetto.strutture(i)
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Maps free text to a fixed verso label. Cases are tried from top to bottom and the first true
    ''' one wins. Esterno, serra solare, cantina, garage, sottotetto and terreno need the exact
    ''' word; the others need only a substring. "Vano scala" gives "Vano scale", "muro edificio"
    ''' gives "Edificio confinante", and unmatched text comes back unchanged.
    ''' </summary>
    Private Function validaVerso(ByVal verso As String) As String

        Select Case True
            Case verso.ToLower.Equals("esterno")
                Return "Esterno"
            Case verso.ToLower.Equals("serra solare")
                Return "Serra solare"
            ' Either substring is enough, so "confinante" alone gives Edificio confinante.
            Case verso.ToLower.Contains("edificio") Or verso.ToLower.Contains("confinante")
                Return "Edificio confinante"
            Case verso.ToLower.Equals("cantina")
                Return "Cantina"
            Case verso.ToLower.Equals("garage")
                Return "Garage"
            Case verso.ToLower.Contains("vano") Or verso.ToLower.Contains("scala") Or verso.ToLower.Contains("scale")
                Return "Vano scale"
            Case verso.ToLower.Equals("sottotetto")
                Return "Sottotetto"
            Case verso.ToLower.Equals("terreno")
                Return "Terreno"
            Case Else
                Return verso
        End Select

    End Function

    ''' <summary>
    ''' Turns a U text into a Single, with Nothing giving 0. Both the comparison with 0 and the
    ''' return rely on Visual Basic's implicit conversion from String, so "1.5" returns 1.5 in a
    ''' culture whose decimal separator is a dot.
    ''' </summary>
    Private Function normalizzaU(ByVal u As String) As Single
        If IsNothing(u) = False Then

            If u = 0 Then
                Return 0
            Else
                Return u
            End If

        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Five labels, matched exactly but ignoring case, keep their canonical spelling; "edificio
    ''' confinante" gains "riscaldato". Every other value, such as "cantina" or "garage", collapses
    ''' to "Zona non riscaldata".
    ''' </summary>
    Private Function normalizzaVerso(ByVal verso As String) As String

        Select Case verso.ToLower
            Case "esterno"
                Return "Esterno"
            Case "terreno"
                Return "Terreno"
            Case "locale interno alla zona"
                Return "Locale interno alla zona"
            Case "da zona non riscaldata verso esterno"
                Return "Da zona non riscaldata verso esterno"
            Case "edificio confinante"
                Return "Edificio confinante riscaldato"
            Case Else
                Return "Zona non riscaldata"
        End Select

    End Function
    ''' <summary>
    ''' True when a dispersion verso fits a structure verso, all compared ignoring case. Esterno,
    ''' Terreno and Locale interno alla zona need the same label on both sides. Edificio confinante
    ''' fits Edificio confinante riscaldato. A Zona non riscaldata or Serra solare structure fits
    ''' any dispersion verso other than those first three. For example, a Zona non riscaldata
    ''' structure with dispersion Garage is true, and with Esterno is false.
    ''' </summary>
    Private Function isCoerenteVersoDispersioneStruttura(ByVal versoDispersione As String, ByVal versoStruttura As String) As Boolean

        Dim coerente As Boolean = False
        If (versoStruttura.ToLower = "Esterno".ToLower And versoDispersione.ToLower = "Esterno".ToLower) _
            Or (versoDispersione.ToLower = "Terreno".ToLower And versoStruttura.ToLower = "Terreno".ToLower) _
            Or (versoDispersione.ToLower = "Locale interno alla zona".ToLower And versoStruttura.ToLower = "Locale interno alla zona".ToLower) _
            Or (versoStruttura.ToLower = "Zona non riscaldata".ToLower And (versoDispersione.ToLower <> "Esterno".ToLower And versoDispersione.ToLower <> "Terreno".ToLower And versoDispersione.ToLower <> "Locale interno alla zona".ToLower)) _
            Or (versoStruttura.ToLower = "Edificio confinante riscaldato".ToLower And versoDispersione.ToLower = "Edificio confinante".ToLower) _
            Or (versoStruttura.ToLower = "Serra solare".ToLower And (versoDispersione.ToLower <> "Esterno".ToLower And versoDispersione.ToLower <> "Terreno".ToLower And versoDispersione.ToLower <> "Locale interno alla zona".ToLower)) Then

            coerente = True
        End If

        Return coerente

    End Function
    ''' <summary>
    ''' Returns a compass code or "-". The first Select is case-sensitive: all-upper or all-lower
    ''' codes pass through in upper case, and O, NO and SO become W, NW and SW. Mixed case falls
    ''' through to the word tests, so "Ne" gives "-" while "Nord" or "north" gives "N".
    ''' </summary>
    Private Function verificaOrientamento(ByVal orientamento As String) As String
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
        End Select

        Select Case True
            Case orientamento.ToLower.Equals("nord"), orientamento.ToLower.Equals("north")
                Return "N"
            Case orientamento.ToLower.Equals("sud"), orientamento.ToLower.Equals("south")
                Return "S"
            Case orientamento.ToLower.Equals("ovest"), orientamento.ToLower.Equals("west")
                Return "W"
            Case orientamento.ToLower.Equals("est"), orientamento.ToLower.Equals("east")
                Return "E"
            Case Else : Return "-"
        End Select

    End Function
    ''' <summary>
    ''' Called from the constructor right after InitializeComponent. It must run before any import
    ''' because it creates the zoom helper that Importa_XLS uses, and it hides Panel_1 until a file
    ''' has been loaded.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next

        lblnomefile.Text = ""

        Wizard1.HeaderImage = My.Resources.Resources.xls_24

        TERMOLOG.Strumenti.Griglia.initGriglia(Me.gridDispersioni, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        Panel_1.Visible = False
        zoom = New Syncfusion.GridHelperClasses.ZoomGrid(gridDispersioni)
        zoom.zoomGrid("100")
        txtZoom.Text = "100"

    End Sub

    ''' <summary>
    ''' Merges columns 1 to 14 of row riga into one covered cell holding testo, then advances the
    ''' caller's riga by one, so consecutive calls stack lines. The row must already exist, since
    ''' RowCount is not changed here.
    ''' </summary>
    Private Sub aggiungiRigaLegenda(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByRef riga As Integer, ByVal testo As String)

        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(riga, 1, riga, 14))
        griglia.Item(riga, 1).Text = testo
        riga += 1

    End Sub

    ''' <summary>
    ''' Unlike aggiungiRigaLegenda, this increments riga before writing, so riga must hold the last
    ''' filled row. RowCount grows by one, and the 14 values go to columns 1 to 14 in parameter
    ''' order.
    ''' </summary>
    Private Sub aggiungiRigaDispersione(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByRef riga As Integer, ByVal ui As String, ByVal zona As String, ByVal locale As String, ByVal superficie As String, ByVal h As String, ByVal struttura As String, ByVal u As String, ByVal orientamento As String, ByVal verso As String, ByVal area As String, ByVal base As String, ByVal altezza As String, ByVal numero As String, ByVal colore As String)

        riga += 1

        griglia.RowCount += 1

        griglia.Item(riga, 1).Text = ui
        griglia.Item(riga, 2).Text = zona
        griglia.Item(riga, 3).Text = locale
        griglia.Item(riga, 4).Text = superficie
        griglia.Item(riga, 5).Text = h
        griglia.Item(riga, 6).Text = struttura
        griglia.Item(riga, 7).Text = u
        griglia.Item(riga, 8).Text = orientamento
        griglia.Item(riga, 9).Text = verso
        griglia.Item(riga, 10).Text = area
        griglia.Item(riga, 11).Text = base
        griglia.Item(riga, 12).Text = altezza
        griglia.Item(riga, 13).Text = numero
        griglia.Item(riga, 14).Text = colore

    End Sub
    ''' <summary>
    ''' Returns True for any input and leaves errmsg as passed.
    ''' </summary>
    Private Function verificaDati(ByRef errmsg As String) As Boolean

        Return True

    End Function
    ''' <summary>
    ''' Gross area = net / (0.9761 - 0.3055 × wall thickness). With net 100 and thickness 0.3 the
    ''' divisor is 0.88445 and the result is about 113.07. With no As clause, the result is returned
    ''' as Object.
    ''' </summary>
    Private Function SuperficieDaNettoALordo(ByVal superficieNetta As Double, ByVal spessoreMedioMuri As Double)
        Dim SuperficieLorda As Double
        SuperficieLorda = superficieNetta / (0.9761 - 0.3055 * spessoreMedioMuri)
        Return SuperficieLorda
    End Function
    ''' <summary>
    ''' Applies the same divisor twice, once inside SuperficieDaNettoALordo and once to the height:
    ''' net 100, height 2.7 and thickness 0.3 give about 113.07 × 2.7 / 0.88445 ≈ 345.2.
    ''' </summary>
    Private Function calcolaVolumeLordo(ByVal superficieNetta As Double, ByVal altezzaNetta As Double, ByVal spessoreMedioMuri As Double)
        Dim VolumeLordo As Object
        VolumeLordo = SuperficieDaNettoALordo(superficieNetta, spessoreMedioMuri) * altezzaNetta / (0.9761 - 0.3055 * spessoreMedioMuri)
        Return VolumeLordo
    End Function
    ''' <summary>
    ''' Uses the same divisor as the area, so height 2.7 with thickness 0.3 gives about 3.05. A
    ''' thickness near 3.195 makes the divisor zero, and Double division then returns infinity
    ''' instead of raising an error.
    ''' </summary>
    Private Function altezzaDaNettaALorda(ByVal altezzaNetta As Double, ByVal spessoreMedioMuri As Double)
        Dim altezzaLorda As Double
        altezzaLorda = altezzaNetta / (0.9761 - 0.3055 * spessoreMedioMuri)
        Return altezzaLorda
    End Function
    ''' <summary>
    ''' A row counts as blank only when every column's text is empty; a grid with no columns reports
    ''' every row as blank.
    ''' </summary>
    Private Function isRigaVuota(ByVal riga As Integer) As Boolean
        For i = 1 To Me.gridDispersioni.ColCount
            If Me.gridDispersioni(riga, i).Text <> "" Then
                Return False
            End If
        Next

        Return True

    End Function
    ''' <summary>
    ''' True when column 1 starts with "legenda" in any case, the same marker at which Importa_XLS
    ''' stops copying a sheet.
    ''' </summary>
    Private Function isFineFoglioExcel(ByVal riga As Integer)
        If Me.gridDispersioni(riga, 1).Text.ToLower.StartsWith("legenda") Then Return True

        Return False
    End Function
    ''' <summary>
    ''' Accepts a comma or a dot as decimal separator. Commas become dots, and Val reads the leading
    ''' number with a dot whatever the culture, so "12,5 m2" gives 12.5 and text with no leading
    ''' digits gives 0.
    ''' </summary>
    Public Shared Function ConvertiNum(ByVal Stringa As String) As Double
        On Error Resume Next
        Stringa = Replace(Stringa, ",", ".")
        Return Val(Stringa)
    End Function
    ''' <summary>
    ''' Steps the zoom by valore percent from the current size, clamped to 0–200, and mirrors the
    ''' result in txtZoom; at 200 a +10 click stays at 200.
    ''' </summary>
    Private Sub gridZoom(valore As Integer)
        Dim zoomSize As Integer
        zoomSize = zoom.GetCurrentZoomSize(Me.gridDispersioni)
        zoomSize = zoomSize + valore
        If zoomSize < 0 Then zoomSize = 0
        If zoomSize > 200 Then zoomSize = 200
        txtZoom.Text = zoomSize.ToString
        zoom.zoomGrid(zoomSize.ToString)
    End Sub

#Region "wizard"
    ''' <summary>
    ''' Registra runs synchronously under a wait cursor, and the form then closes with DialogResult
    ''' OK even if every row was skipped.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        Me.Cursor = Cursors.WaitCursor
        Registra()
        Me.Cursor = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(sender As Object, e As EventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaving the first page requires a file. Leaving WizardPage3 copies the skip-first-row
    ''' checkbox into iin, which Registra reads later. Setting e.Cancel keeps the wizard on the
    ''' current page.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        On Error Resume Next

        If Me.WizardPage1.IsSelected Then
            If pNomeFile = "" Then

                MsgBox("Seleziona un file xlsx da importare", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, My.Resources.Attenzione)
                e.Cancel = True
                Exit Sub
            End If
        End If
        If Me.WizardPage3.IsSelected Then
            Dim msgerr As String = ""
            Dim listaCampi As New List(Of String)
            iin = IIf(chkSaltaPrimaRiga.Checked, 2, 1)
        End If
    End Sub

#End Region

    Private Sub PanelGrid_Paint(sender As Object, e As PaintEventArgs) Handles PanelGrid.Paint
        e.Graphics.DrawRectangle(System.Drawing.Pens.Silver, 0, 0, Me.PanelGrid.Width - 1, Me.PanelGrid.Height - 1)
    End Sub

    ''' <summary>
    ''' Loads only when a file was picked. The zoom controls appear only if pNomeFile is still set
    ''' after Importa_XLS, whose failure branch clears it.
    ''' </summary>
    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click

        On Error Resume Next

        ChiediFile()
        If pNomeFile <> "" Then
            Importa_XLS()
            If pNomeFile <> "" Then
                btnZoomPiu.Visible = True
                btnZoomMeno.Visible = True
                txtZoom.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each zoom button moves the zoom by 10 percent through gridZoom.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnZoomMeno.Click
        gridZoom(-10)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnZoomPiu.Click
        gridZoom(+10)
    End Sub


    ''' <summary>
    ''' Shortcut that selects grid columns 8 to 13 for verso, orientation, area, length, H1 and H2,
    ''' since each combo index is a column number.
    ''' </summary>
    Private Sub Panel_Colonne_DoubleClick(sender As Object, e As EventArgs) Handles Panel_Colonne.DoubleClick
        On Error Resume Next

        cmbVerso.SelectedIndex = 8
        cmbOrientamento.SelectedIndex = 9
        cmbArea.SelectedIndex = 10
        cmbLunghezza.SelectedIndex = 11
        cmbH1.SelectedIndex = 12
        cmbH2.SelectedIndex = 13
    End Sub

    ''' <summary>
    ''' Values start at 0, so the default value of each of these enums is its first member, which
    ''' the string converters also return as their fallback.
    ''' </summary>
    Private Enum E_TIPOLOGIAPARETE_A
        CHIUSURE_VERTICALI_OPACHE = 0
        CHIUSURE_VERTICALI_OPACHE_COIBENTATE
    End Enum

    Private Enum E_TIPOLOGIAPAVIMENTO_A
        SOLAI = 0
    End Enum

    Public Enum E_TIPOLOGIACOPERTURA_A
        COPERTURE_PIANE = 0
        COPERTURE_A_FALDE
    End Enum

    Public Enum E_TIPOLOGIACASSONETTO_A
        ISOLATO = 0
        NON_ISOLATO
    End Enum

    ''' <summary>
    ''' initForm runs after InitializeComponent because it uses the designer-created controls.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        initForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pFolderTemp = TERMOLOG.Archivi.ClGlobal.folderTemp

    End Sub

    ''' <summary>
    ''' Matches exact, case-sensitive labels. For any other text the function ends without a Return
    ''' and yields the enum's default value 0, which no member uses.
    ''' </summary>
    Private Function TipoStrutturaDaStringAEnum(ByVal valore As String) As E_TIPO_STRUTTURA
        Select Case valore
            Case "Parete" : Return E_TIPO_STRUTTURA.PARETE
            Case "Finestra" : Return E_TIPO_STRUTTURA.FINESTRA
            Case "Pavimento" : Return E_TIPO_STRUTTURA.PAVIMENTO
            Case "Copertura" : Return E_TIPO_STRUTTURA.COPERTURA
            Case "Porta" : Return E_TIPO_STRUTTURA.PORTA
            Case "Cassonetto" : Return E_TIPO_STRUTTURA.CASSONETTO
            Case "Soffitto" : Return E_TIPO_STRUTTURA.SOFFITTO
            Case "Ponte termico" : Return E_TIPO_STRUTTURA.PONTE
        End Select
    End Function

    ''' <summary>
    ''' Reverse of the mapping above; a value outside the enum gives an empty string.
    ''' </summary>
    Private Function TipoStrutturaDaEnumAStringa(ByVal valore As E_TIPO_STRUTTURA) As String
        Select Case valore
            Case E_TIPO_STRUTTURA.PARETE : Return "Parete"
            Case E_TIPO_STRUTTURA.FINESTRA : Return "Finestra"
            Case E_TIPO_STRUTTURA.PAVIMENTO : Return "Pavimento"
            Case E_TIPO_STRUTTURA.COPERTURA : Return "Copertura"
            Case E_TIPO_STRUTTURA.PORTA : Return "Porta"
            Case E_TIPO_STRUTTURA.CASSONETTO : Return "Cassonetto"
            Case E_TIPO_STRUTTURA.SOFFITTO : Return "Soffitto"
            Case E_TIPO_STRUTTURA.PONTE : Return "Ponte termico"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' As in each DaStringAEnum converter below, the match is exact and case-sensitive, and unknown
    ''' text falls back to the first member instead of failing.
    ''' </summary>
    Private Function TipologiaPareteADaStringAEnum(ByVal valore As String) As E_TIPOLOGIAPARETE_A
        Select Case valore
            Case "Chiusure verticali opache" : Return E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE
            Case "Chiusure verticali opache coibentate" : Return E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE_COIBENTATE
        End Select
        Return E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE
    End Function

    ''' <summary>
    ''' As in each DaEnumAStringa converter below, a value outside the enum gives String.Empty.
    ''' </summary>
    Private Function TipologiaPareteADaEnumAStringa(ByVal valore As E_TIPOLOGIAPARETE_A) As String
        Select Case valore
            Case E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE : Return "Chiusure verticali opache"
            Case E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE_COIBENTATE : Return "Chiusure verticali opache coibentate"
        End Select
        Return String.Empty
    End Function

    Private Function TipologiaPavimentoADaStringAEnum(ByVal valore As String) As E_TIPOLOGIAPAVIMENTO_A
        Select Case valore
            Case "Solai" : Return E_TIPOLOGIAPAVIMENTO_A.SOLAI
        End Select
        Return E_TIPOLOGIAPAVIMENTO_A.SOLAI
    End Function

    Private Function TipologiaPavimentoADaEnumAStringa(ByVal valore As E_TIPOLOGIAPAVIMENTO_A) As String
        Select Case valore
            Case E_TIPOLOGIAPAVIMENTO_A.SOLAI : Return "Solai"
        End Select
        Return String.Empty
    End Function

    Private Function TipologiaCoperturaADaStringAEnum(ByVal valore As String) As E_TIPOLOGIACOPERTURA_A
        Select Case valore
            Case "Coperture piane" : Return E_TIPOLOGIACOPERTURA_A.COPERTURE_PIANE
            Case "Coperture a falde" : Return E_TIPOLOGIACOPERTURA_A.COPERTURE_A_FALDE
        End Select
        Return E_TIPOLOGIACOPERTURA_A.COPERTURE_PIANE
    End Function

    Private Function TipologiaCoperturaADaEnumAStringa(ByVal valore As E_TIPOLOGIACOPERTURA_A) As String
        Select Case valore
            Case E_TIPOLOGIACOPERTURA_A.COPERTURE_PIANE : Return "Coperture piane"
            Case E_TIPOLOGIACOPERTURA_A.COPERTURE_A_FALDE : Return "Coperture a falde"
        End Select
        Return String.Empty
    End Function

    Private Function TipologiaCassonettoADaStringAEnum(ByVal valore As String) As E_TIPOLOGIACASSONETTO_A
        Select Case valore
            Case "Cassonetto isolato" : Return E_TIPOLOGIACASSONETTO_A.ISOLATO
            Case "Cassonetto non isolato" : Return E_TIPOLOGIACASSONETTO_A.NON_ISOLATO
        End Select
        Return E_TIPOLOGIACASSONETTO_A.ISOLATO
    End Function

    Private Function TipologiaCassonettoADaEnumAStringa(ByVal valore As E_TIPOLOGIACASSONETTO_A) As String
        Select Case valore
            Case E_TIPOLOGIACASSONETTO_A.ISOLATO : Return "Cassonetto isolato"
            Case E_TIPOLOGIACASSONETTO_A.NON_ISOLATO : Return "Cassonetto non isolato"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Labels must match exactly, so "pvc" in lower case falls back to POLIURETANO.
    ''' </summary>
    Private Function TelaioSerramentoDaStringAEnum(ByVal valore As String) As E_TELAIO_SERRAMENTO
        Select Case valore
            Case "Poliuretano" : Return E_TELAIO_SERRAMENTO.POLIURETANO
            Case "PVC" : Return E_TELAIO_SERRAMENTO.PVC
            Case "Legno duro" : Return E_TELAIO_SERRAMENTO.LEGNO_DURO
            Case "Legno tenero" : Return E_TELAIO_SERRAMENTO.LEGNO_TENERO
            Case "Metallo" : Return E_TELAIO_SERRAMENTO.METALLO
            Case "Metallo con taglio termico" : Return E_TELAIO_SERRAMENTO.METALLO_CON_TAGLIO_TERMICO
        End Select
        Return E_TELAIO_SERRAMENTO.POLIURETANO
    End Function

    Private Function TelaioSerramentoADaEnumAStringa(ByVal valore As E_TELAIO_SERRAMENTO) As String
        Select Case valore
            Case E_TELAIO_SERRAMENTO.POLIURETANO : Return "Poliuretano"
            Case E_TELAIO_SERRAMENTO.PVC : Return "PVC"
            Case E_TELAIO_SERRAMENTO.LEGNO_DURO : Return "Legno duro"
            Case E_TELAIO_SERRAMENTO.LEGNO_TENERO : Return "Legno tenero"
            Case E_TELAIO_SERRAMENTO.METALLO : Return "Metallo"
            Case E_TELAIO_SERRAMENTO.METALLO_CON_TAGLIO_TERMICO : Return "Metallo con taglio termico"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' "doppio vetro" in lower case matches no case and falls back to VETRO_SINGOLO.
    ''' </summary>
    Private Function VetroSerramentoDaStringAEnum(ByVal valore As String) As E_VETRO_SERRAMENTO
        Select Case valore
            Case "Vetro singolo" : Return E_VETRO_SERRAMENTO.VETRO_SINGOLO
            Case "Doppio vetro" : Return E_VETRO_SERRAMENTO.DOPPIO_VETRO
            Case "Doppio vetro basso emissivo" : Return E_VETRO_SERRAMENTO.DOPPIO_VETRO_BASSO_EMISSIVO
            Case "Triplo vetro" : Return E_VETRO_SERRAMENTO.TRIPLO_VETRO
            Case "Triplo vetro basso emissivo" : Return E_VETRO_SERRAMENTO.TRIPLO_VETRO_BASSO_EMISSIVO
        End Select
        Return E_VETRO_SERRAMENTO.VETRO_SINGOLO
    End Function

    Private Function VetroSerramentoDaEnumAStringa(ByVal valore As E_VETRO_SERRAMENTO) As String
        Select Case valore
            Case E_VETRO_SERRAMENTO.VETRO_SINGOLO : Return "Vetro singolo"
            Case E_VETRO_SERRAMENTO.DOPPIO_VETRO : Return "Doppio vetro"
            Case E_VETRO_SERRAMENTO.DOPPIO_VETRO_BASSO_EMISSIVO : Return "Doppio vetro basso emissivo"
            Case E_VETRO_SERRAMENTO.TRIPLO_VETRO : Return "Triplo vetro"
            Case E_VETRO_SERRAMENTO.TRIPLO_VETRO_BASSO_EMISSIVO : Return "Triplo vetro basso emissivo"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Opens the file dialog as soon as the form appears; a cancel there leaves the grid empty and
    ''' the zoom controls hidden.
    ''' </summary>
    Private Sub frmImportaDispersioniExcel_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        btnSfoglia_Click(Nothing, EventArgs.Empty)
    End Sub


End Class
