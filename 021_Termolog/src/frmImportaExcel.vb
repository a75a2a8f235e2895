' A wizard form that lets the user pick an .xls file or a semicolon-delimited CSV file, previews
' it in a read-only grid, and remembers the chosen file and the skip-first-row option in a small
' text file in the temp folder. The constructor restores the last choice from that file. The
' Browse button sets NomeFile, and Next on the first page loads the preview. Finish writes the
' choice back and sets SaltaPrimaRiga before closing with OK. The help buttons and the link build
' a sample spreadsheet in the projects folder.
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms
Imports LibraryEvidenzia

Public Class frmImportaExcel
    ''' <summary>
    ''' Full path of the chosen file; an empty string means no file, which blocks the Next button on
    ''' the first page.
    ''' </summary>
    Property NomeFile As String
    ''' <summary>
    ''' Set only by Registra, so callers see it after the dialog closes with OK; the preview itself
    ''' never skips a row.
    ''' </summary>
    Property SaltaPrimaRiga As Boolean

    Private Sub ChiediFile()
        On Error Resume Next
        ' Empties the preview so rows from a previously chosen file are not left on screen.
        gridCondominio.RowCount = 0

        Dim ff As New System.Windows.Forms.OpenFileDialog
        ff.Title = My.Resources.Seleziona_il_file_da_importare
        ff.Filter = "Foglio di calcolo (*.xls;*.csv)|*.xls;*.csv|Foglio di calcolo (*.xls)|*.xls|File CSV (*.csv)|*.csv"
        ff.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti
        ' A file already chosen, including one restored by initForm, makes the dialog open on that
        ' file and its folder.
        If Me.NomeFile <> "" Then
            ff.FileName = Me.NomeFile
            ff.InitialDirectory = System.IO.Path.GetDirectoryName(Me.NomeFile)
        End If

        If ff.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.NomeFile = ff.FileName
            lblnomefile.Text = Me.NomeFile

        Else
            ' Cancelling the dialog drops the earlier selection, so Next will refuse to advance
            ' until a file is picked again.
            Me.NomeFile = ""
        End If

    End Sub

    Private Sub Registra()
        On Error Resume Next
        Dim fileRegistro$

        fileRegistro = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "wizard.txt")
        ' Stored as flag, pipe, path; for example, a checked box and C:\dati\a.csv give
        ' "1|C:\dati\a.csv", which initForm splits back apart.
        Dim testo$ = IIf(chkSaltaPrimaRiga.Checked, "1", "0")
        testo = testo + "|" + Me.NomeFile
        System.IO.File.WriteAllText(fileRegistro, testo)

        Me.SaltaPrimaRiga = chkSaltaPrimaRiga.Checked

    End Sub

    Private Sub initForm()
        On Error Resume Next
        Dim fileRegistro$

        Me.Wizard1.HeaderImage = My.Resources.Resources.xls_24

        Panel_1.Visible = False
        fileRegistro = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "wizard.txt")
        If System.IO.File.Exists(fileRegistro) Then
            Dim testo$ = System.IO.File.ReadAllText(fileRegistro)
            ' The first field is the flag and the second is the path; a malformed file raises an
            ' error here that On Error Resume Next ignores.
            chkSaltaPrimaRiga.Checked = (testo.Split("|")(0) = "1")
            Me.NomeFile = testo.Split("|")(1)
            lblnomefile.Text = Me.NomeFile
        End If

    End Sub


    Private Sub Anteprima()
        On Error GoTo ErroreAnteprima

        ' Reinitialised and cleared on every preview so pressing Next repeatedly does not pile up
        ' rows.
        Strumenti.Griglia.initGriglia(gridCondominio, Color.WhiteSmoke, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(gridCondominio)
        ' A path that no longer exists leaves an empty grid with no message.
        If Not System.IO.File.Exists(Me.NomeFile) Then
            Exit Sub
        End If
        If Me.NomeFile.ToLower.EndsWith(".csv") Then
            ' If csv 
            Dim indice As Integer = 1

            gridCondominio.RowCount = 0
            Dim currentRow() As String
            Dim delimiter As String = ";"
            Using currentReader As New Microsoft.VisualBasic.FileIO.
         TextFieldParser(Me.NomeFile, System.Text.Encoding.Default)
                currentReader.SetDelimiters(New String() {delimiter})
                While Not currentReader.EndOfData
                    currentRow = currentReader.ReadFields()
                    ' The column count comes from the first row and grows when a later row is
                    ' wider; rows of 3, 5 and 4 fields give 5 columns.
                    If indice = 1 OrElse currentRow.Length > gridCondominio.ColCount Then gridCondominio.ColCount = currentRow.Length
                    gridCondominio.RowCount += 1
                    For i As Integer = 1 To currentRow.Length()
                        ' Grid cells are 1-based while the field array is 0-based, so field i-1
                        ' goes into column i of row indice.
                        gridCondominio(indice, i).Text = currentRow(i - 1)
                    Next
                    indice += 1
                End While
            End Using
        Else
            Dim gridExcelConv As Syncfusion.GridExcelConverter.GridExcelConverterControl
            gridExcelConv = New Syncfusion.GridExcelConverter.GridExcelConverterControl()
            ' Any extension other than .csv is handed to the Excel converter, which fills the grid
            ' model directly.
            gridExcelConv.ExcelToGrid(Me.NomeFile, gridCondominio.Model)

        End If
        gridCondominio.BrowseOnly = True
        Exit Sub

' A read error clears the grid and shows the message, but Next is not cancelled, so the wizard
' still moves on.
ErroreAnteprima:
        Strumenti.Griglia.PulisciGriglia(gridCondominio)
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)

    End Sub

 
    Private Sub CreaEsempio()
        On Error Resume Next
        MsgBox(My.Resources.Adesso_creo_un_file_in_formato, MsgBoxStyle.Information, My.Resources.Aiuto)
        On Error Resume Next
        Dim newCondominio As New TERMOLOG.Archivi.Contabilizzazione.Condominio
        newCondominio.CreaEsempio(1, 3, 2, 3, 0, 0)
        Strumenti.Griglia.initGriglia(GridControl1, Color.White, New BrushInfo(Color.WhiteSmoke))
        ' The generated example data is written into the hidden GridControl1 and then saved as an
        ' .xls in the projects folder.
        newCondominio.EsportaLegge10(GridControl1)

        Dim fileEsempio$ = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Progetti, "esempio_formato_termolog.xls")
        Strumenti.Griglia.EsportaXLS(GridControl1, fileEsempio, TERMOLOG.Archivi.Globale.folderTemp, True, True)

    End Sub

    Private Sub PanelGrid_Paint(sender As Object, e As PaintEventArgs) Handles PanelGrid.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.PanelGrid.Width - 1, Me.PanelGrid.Height - 1)
    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        ' Saves the choice first so that SaltaPrimaRiga is already set when the caller reads it
        ' after DialogResult OK.
        Registra()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub WizardPage3_HelpButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardPage3.HelpButtonClick, _
       WizardPage1.HelpButtonClick
        CreaEsempio()
    End Sub

    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
    On Error Resume Next
        ' The file check applies only when leaving the first page; the other pages advance freely.
        If Me.WizardPage1.IsSelected Then
            If Me.NomeFile = "" Then
                MsgBox(My.Resources.Seleziona_un_file_xls_da_impor, MsgBoxStyle.Information, My.Resources.Attenzione)
                e.Cancel = True
                Exit Sub
            Else
                Anteprima()
            End If
        End If

    End Sub

    ''' <summary>
    ''' initForm runs after InitializeComponent because it sets the checkbox, label and wizard
    ''' controls.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.initForm()

    End Sub

    Private Sub btnSfoglia_Click(sender As System.Object, e As System.EventArgs) Handles btnSfoglia.Click
        On Error Resume Next

        Me.ChiediFile()
    End Sub

    Private Sub LinkLabel2_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        CreaEsempio()
    End Sub

End Class
