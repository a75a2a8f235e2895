' Loads a user-chosen spreadsheet (.xls or .csv) into a grid as a read-only preview, then raises
' LoadFile. ChiediFile or SettaFile store the path in NomeFile, and Importa_XLS_CSV reads it from
' there, so a file must be chosen before importing. The browse button runs both steps in order. A
' link also writes an example condominium workbook into the projects folder, to use as a format
' reference.
Imports TERMOLOG.Strumenti
Imports System.IO

Namespace TERMOLOG.Contabilizzazione
Public Class ctrImportaExcel_1

    ''' <summary>
    ''' Raised only at the end of Importa_XLS_CSV, after the grid is filled; an empty or missing
    ''' path returns before reaching it.
    ''' </summary>
    Public Event LoadFile(ByVal sender As Object, ByVal e As System.EventArgs)
    Property NomeFile As String
    Property Modificato As Boolean


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Private Sub PanelGrid_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelGrid.Paint
        ' Width - 1 and Height - 1 keep the right and bottom edges of the silver border inside the
        ' panel, because DrawRectangle covers one extra pixel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelGrid.Width - 1, PanelGrid.Height - 1)
    End Sub

    Private Sub btnSfoglia_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub LinkLabel2_LinkClicked_1(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        CreaEsempio()
    End Sub

    Public Sub CreaEsempio()

        ' On Error Resume Next

        MsgBox("Adesso creo un file excel di un condominio di esempio che puoi usare come riferimento", MsgBoxStyle.Information, "Aiuto")

        Me.Cursor = Cursors.WaitCursor
        Dim il_condo As New Archivi.Contabilizzazione.Condominio()
        il_condo.Normativa = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.E_1_952
        il_condo.CreaEsempio(1, 3, 2, 3, -1, 1)

        ' The example is built in GridControl1, a separate grid, so the loaded preview in
        ' gridCondominio is left untouched.
        Strumenti.Griglia.initGriglia(GridControl1, Color.White, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        il_condo.Esporta(GridControl1)
        Dim FilePath As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Progetti(), "esempio_formato_termolog.xls")
        TERMOLOG.Strumenti.Griglia.EsportaXLS(GridControl1, FilePath, Globale.folderTemp, True, True)

        Me.Cursor = Cursors.Default

    End Sub


    Private Sub InitForm()
        txtNomeFileExcel.Text = ""
        TERMOLOG.Strumenti.Griglia.initGriglia(gridCondominio, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        PanelFoglioCalcolo.Visible = False

        txtNomeFileExcel.ButtonCustom.Image = My.Resources.Resources.chiudi_ricerca
        txtNomeFileExcel.ButtonCustom2.Image = My.Resources.Resources.apri_16

        ' chkEliminaUI is shown only if a current condominium already has buildings; if
        ' Globale.ilCondo is Nothing, its visibility stays as the designer set it.
        If (Globale.ilCondo IsNot Nothing) Then
            chkEliminaUI.Visible = Globale.ilCondo.Edifici.Count > 0
        End If

    End Sub

    Public Sub New_Load()

    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

    Public Sub ChiediFile()

        ' On Error Resume Next

        gridCondominio.RowCount = 0

        Dim dlgf As New OpenFileDialog()
        dlgf.Title = "Seleziona il file da importare"
        dlgf.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti()
        dlgf.Filter = "Foglio di calcolo (*.xls;*.csv)|*.xls;*.csv|Foglio di calcolo (*.xls)|*.xls|File CSV (*.csv)|*.csv"

        If dlgf.ShowDialog() = Windows.Forms.DialogResult.OK Then

            NomeFile = dlgf.FileName
            txtNomeFileExcel.Text = NomeFile
        Else
            ' An empty NomeFile makes the browse handler skip the import; the text box keeps its
            ' old text.
            NomeFile = ""
        End If
    End Sub

    ''' <summary>
    ''' The path is not checked here; Importa_XLS_CSV returns silently if the file does not exist.
    ''' </summary>
    Public Sub SettaFile(filename As String)

        ' On Error Resume Next

        NomeFile = filename
        txtNomeFileExcel.Text = NomeFile

    End Sub

    Public Sub Importa_XLS_CSV()

        ' On Error Resume Next

        If NomeFile = "" OrElse IO.File.Exists(NomeFile) = False Then Exit Sub

        PanelFoglioCalcolo.Visible = True
        PanelWait.Visible = True
        PanelWait.Dock = DockStyle.Fill
        PanelWait.BringToFront()

        ' Lets the wait panel paint before the load blocks the UI thread.
        Application.DoEvents()

        ' Editing is allowed while cells are written and turned off again at the end, so the user
        ' only ever sees a read-only grid.
        gridCondominio.BrowseOnly = False
        Dim zoomGrid As New Syncfusion.GridHelperClasses.ZoomGrid(gridCondominio)
        zoomGrid.zoomGrid("75")

        If NomeFile.ToLower.EndsWith(".csv") Then
            Dim Riga As Integer = 1
            Dim campi As String()
            ' Every field is split on semicolons only, so comma-separated files end up in one
            ' column per row.
            Dim sSeparator As String = ";"
            gridCondominio.RowCount = 0   'VALE COME CLEAR
            Using parser As New FileIO.TextFieldParser(NomeFile, System.Text.Encoding.Default)
                parser.SetDelimiters(sSeparator)
                Do Until parser.EndOfData
                    campi = parser.ReadFields()
                    ' ColCount is set by the first row and only grows after it, so the grid ends
                    ' with as many columns as the widest CSV row has.
                    If Riga = 1 OrElse campi.Length > gridCondominio.ColCount Then
                        gridCondominio.ColCount = campi.Length
                    End If
                    gridCondominio.RowCount += 1
                    For j As Integer = 1 To campi.Length
                        ' Grid cells are 1-based and the fields are 0-based, so row 1 "a;b;c"
                        ' fills cells (1,1), (1,2) and (1,3).
                        gridCondominio(Riga, j).Text = campi(j - 1)
                    Next
                    Riga = Riga + 1
                Loop
            End Using

        Else
            Dim excel As New Syncfusion.GridExcelConverter.GridExcelConverterControl

            excel.ExcelToGrid(NomeFile, gridCondominio.Model)
        End If

        Dim i As Integer
        ' The Static cell type stops in-place editors from opening in the preview.
        For i = 1 To gridCondominio.ColCount
            gridCondominio.ColStyles(i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        Next

        ' Moves the view back to the top-left cell after a load.
        gridCondominio.CurrentCell.SetCurrentCellNoActivate(1, 1)
        gridCondominio.TopRowIndex = 1
        gridCondominio.LeftColIndex = 1
        gridCondominio.Refresh()
        gridCondominio.BackColor = Color.WhiteSmoke
        gridCondominio.BrowseOnly = True

        PanelWait.Visible = False

        RaiseEvent LoadFile(Me, New EventArgs)

    End Sub

    Private Sub txtNomeFileExcel_ButtonCustom2Click(sender As Object, e As EventArgs) Handles txtNomeFileExcel.ButtonCustom2Click

        ' On Error Resume Next

        ChiediFile()
        If NomeFile <> "" Then
            Importa_XLS_CSV()
        End If
    End Sub

    Private Sub txtNomeFileExcel_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtNomeFileExcel.ButtonCustomClick
        ' Only the text is cleared; NomeFile keeps the old path.
        txtNomeFileExcel.Text = ""
    End Sub


End Class
End Namespace
