' Walks the user through importing hourly climate data, either from an EnergyPlus EPW file or from
' a spreadsheet (CSV or XLS), and exposes the outcome as ComuneImportato. The file type is fixed
' at construction, and tipoImport follows the irradiance checkboxes. For spreadsheets, the first
' Next loads the file into pDatiClimatici, shows a preview and preselects the column combos; the
' column page then checks that the needed columns are chosen. Entering the last page runs the
' import. CSV rows are rewritten into a semicolon temp file with fixed field order and passed with
' Comune's coordinates to MotoreOrario.ImportaDatiDaENISOCSV, while an EPW file goes straight to
' ImportaDatiDaEnergyPlus.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.helper

Namespace MotoreOrario
Public Class frmMotoreOrario_ImportaDatiClimatici
    Inherits RensaTra.LogicalForm


#Region " Private "

    ''' <summary>
    ''' pNomeFile and pHeader remember which file and header setting pDatiClimatici was loaded with.
    ''' Next reloads only when either one differs, so going Back and then Next again keeps the
    ''' user's column choices.
    ''' </summary>
    Private pNomeFile As String
    Private pHeader As Boolean
    ''' <summary>
    ''' Rows read from the spreadsheet. It is filled only on the CSV path and feeds the preview, the
    ''' combos, the progress maximum and PreparaCSV.
    ''' </summary>
    Private pDatiClimatici As DataTable
    ''' <summary>
    ''' Temp file written by PreparaCSV. Nothing means building it failed, and ImportaCSV then does
    ''' nothing, which leaves ComuneImportato empty.
    ''' </summary>
    Private FileCSV_DatiClimatici As String
    ''' <summary>
    ''' Decides how many irradiance fields each CSV row gets. The default matches chkH being checked
    ''' when the form starts in CSV mode.
    ''' </summary>
    Private tipoImport As E_TIPO_IMPORTAZIONE = E_TIPO_IMPORTAZIONE.SoloOrizzontale
    Private tipoFile As E_TIPO_FILE = E_TIPO_FILE.Csv

#End Region

    ''' <summary>
    ''' Passed unchanged to both import calls of MotoreOrario.
    ''' </summary>
    Public Tailored As Boolean

    Public Enum E_TIPO_FILE
        Epw
        Csv
    End Enum

    ''' <summary>
    ''' initForm assigns a new instance. It produces the sample file and runs both kinds of import.
    ''' </summary>
    Public Property MotoreOrario As clEN_ISO_DIS_52016

    ''' <summary>
    ''' Supplies name, latitude, longitude and time zone to the CSV import only. If it is not set,
    ''' the call in ImportaCSV raises an error and the import is reported as failed.
    ''' </summary>
    Public Property Comune As TERMOLOG.Archivi.Elementi.ComuneCalcoloDatiOrari

    ''' <summary>
    ''' Result of the import, written through its backing field _ComuneImportato. It is Nothing
    ''' after a failure, and the wizard then closes with Cancel.
    ''' </summary>
    Public ReadOnly Property ComuneImportato As TERMOLOG.Archivi.Elementi.Comune

    ''' <summary>
    ''' The file type must be known here, because initForm sets texts and pages from it and removes
    ''' the column page for EPW.
    ''' </summary>
    Public Sub New(ByVal TipoDiImportazione As E_TIPO_FILE)

        InitializeComponent()
        tipoFile = TipoDiImportazione
        Call initForm()

    End Sub

    ''' <summary>
    ''' Runs under On Error Resume Next, so a failing UI step is skipped and the remaining setup
    ''' still runs.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next


        ' An empty pNomeFile makes the first Next on the import page load the chosen file, because
        ' any chosen name differs from it.
        pNomeFile = ""
        pHeader = True
        pDatiClimatici = Nothing

        Me.MotoreOrario = New TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016()


        TERMOLOG.Archivi.helper.initExpandable(Me.PanelImport, True, True)
        Me.PanelImport.ExpandButtonVisible = False
        Me.PanelImport.ExpandOnTitleClick = False

        TERMOLOG.Archivi.helper.initExpandable(Me.PanelFile, True, True)
        Me.PanelFile.ExpandButtonVisible = False
        Me.PanelFile.ExpandOnTitleClick = False

        Me.chkSaltaPrimaRiga.Checked = True

        Me.lblnomefile.Text = ""

        Me.Wizard1.HeaderImage = My.Resources.Resources.xls_24

        ' Both column panels share one position. NextButtonClick shows at most one of them,
        ' depending on tipoImport.
        Me.PanelCol_DirDiff.Location = Me.PanelCol_Orientamento.Location


        TERMOLOG.Strumenti.Griglia.initGriglia(Me.gridDati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        Me.gridDati.Enabled = True

        Me.chkRicalcola.Checked = False

        Me.Progress.TextVisible = True


        Select Case tipoFile

            Case frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Epw

                Me.lblDescrImportazione.Text = "Il formato EPW consente di importare la temperatura esterna, la velocità del vento e l’umidità specifica." & vbCrLf &
                                                "I valori di irraggiamento possono essere ricalcolati da TERMOLOG a partire dall'irradiazione globale o le sue componenti."

                Me.chkH.Text = "Irradiazione orizzontale"
                Me.chkDirDiff.Text = "Irradiazione diretta e diffusa orizzontali"

                ' ImportaEPW passes chkH.Checked, so with this default the EPW import receives
                ' False for that flag.
                Me.chkDirDiff.Checked = True

                ' EPW offers only horizontal or direct-plus-diffuse irradiance, so the
                ' per-orientation option and the sample link are hidden.
                Me.chkIrrad.Visible = False
                Me.lblDescrIrrad.Visible = False

                Me.LinkEsempio.Visible = False

                ' The header-row option only affects spreadsheet reading, so it is hidden for EPW.
                Me.chkSaltaPrimaRiga.Visible = False

                '
                ' se il file è EPW non c'è bisogno di mostrare la pagina dove scegliere le colonone del file da convertire
                '
                Me.Wizard1.WizardPages.Remove(Me.WizardPageFoglio)

            Case frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Csv

                Me.lblDescrImportazione.Text = "Per importare da formato XLS e CSV è necessario conoscere la temperatura esterna, la velocità del vento e l’umidità specifica." & vbCrLf &
                                                "I valori di irraggiamento possono essere ricalcolati da TERMOLOG in funzione dei dati delle informazioni che hai a disposizione."


                Me.chkH.Text = "Conosco l'irradiazione orizzontale"
                Me.chkDirDiff.Text = "Conosco l'irradiazione diretta e diffusa orizzontali"

                ' Checking chkH fires chkH_CheckedChanged, which keeps tipoImport at
                ' SoloOrizzontale.
                Me.chkH.Checked = True


        End Select

    End Sub
    ''' <summary>
    ''' Only stores the chosen path in lblnomefile. Reading the file is left to the Next click,
    ''' which compares it with pNomeFile.
    ''' </summary>
    Private Sub ChiediFile()

        On Error Resume Next

        Using dialog As New OpenFileDialog

            dialog.Title = "Seleziona il file da importare"
            dialog.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti()

            Select Case tipoFile

                Case frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Epw

                    dialog.Filter = "ENERGYPLUS (*.epw)|*.epw"

                Case frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Csv

                    dialog.Filter = "Foglio di calcolo (*.xls;*.csv)|*.xls;*.csv|" &
                                    "Foglio di calcolo (*.xls)|*.xls|" &
                                    "File CSV (*.csv)|*.csv"

            End Select


            ' Cancelling the dialog leaves the previously chosen path in place.
            If dialog.ShowDialog() = DialogResult.OK Then


                Me.lblnomefile.Text = dialog.FileName


            End If


        End Using


    End Sub
    ''' <summary>
    ''' Builds a sample file for the current tipoImport in the projects folder, then opens it with
    ''' the application associated to its extension.
    ''' </summary>
    Private Sub ApriEsempio()

        On Error Resume Next

        MsgBox("Ti mostro il file di esempio", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

        Dim file_xls As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Progetti(), "Esempio importazione dati climatici.csv")

        Me.Cursor = Cursors.WaitCursor

        Me.MotoreOrario.GeneraEsempioImportazione(file_xls, tipoImport)

        Me.Cursor = Cursors.Default

        Process.Start(file_xls)


    End Sub
    ''' <summary>
    ''' Fills the preview grid from pDatiClimatici, showing at most 24 rows. Row 0 holds the column
    ''' names, and each data column gets an equal share of the width.
    ''' </summary>
    Private Sub MostraFile()

        On Error Resume Next

        Me.gridDati.BeginUpdate()

        Call TERMOLOG.Strumenti.Griglia.PulisciGriglia(Me.gridDati)
        Call TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(Me.gridDati)

        Me.lblGriglia.Text = "Foglio di calcolo da importare"

        Dim modulo As Integer = 24

        If Me.pDatiClimatici.Rows.Count > modulo Then
            Me.gridDati.RowCount = modulo
            Me.lblGriglia.Text &= String.Format(" (mostrate solo le prime {0} righe)", modulo)
        Else
            Me.gridDati.RowCount = Me.pDatiClimatici.Rows.Count
        End If

        Me.gridDati.ColCount = Me.pDatiClimatici.Columns.Count

        ' Example: grid width 900 and header column 60 with 10 columns gives 84. With 30 columns
        ' it gives 28, which the clamp below raises to 50.
        Dim width As Integer = (Me.gridDati.Width - Me.gridDati.ColWidths(0)) / Me.gridDati.ColCount
        If width < 50 Then width = 50
        If width > 100 Then width = 100

        For c As Integer = 1 To Me.gridDati.ColCount
            Me.gridDati(0, c).Text = Me.pDatiClimatici.Columns(c - 1).ColumnName
            Me.gridDati.ColStyles(c).CellType = "Static"
            Me.gridDati.ColWidths(c) = width

        Next

        Me.gridDati.RowHeights(0) = Me.gridDati.DefaultRowHeight * 1.5
        ' Only cells 1..RowCount are populated, so a longer table is cut to the first rows in the
        ' preview.
        Me.gridDati.PopulateValues(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, Me.gridDati.RowCount, Me.gridDati.ColCount), Me.pDatiClimatici)


        Me.gridDati.EndUpdate()

    End Sub

    ''' <summary>
    ''' Sets the bar's maximum to the number of lines for EPW or to the table rows for CSV. The step
    ''' of 50 matches the row counter in PreparaCSV, which calls PerformStep once every Step rows.
    ''' </summary>
    Private Sub PreparaProgress()

        On Error Resume Next

        Me.Progress.Text = "Importazione in corso..."

        Select Case tipoFile

            Case frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Epw

                Dim righe() As String = IO.File.ReadAllLines(lblnomefile.Text)

                Me.Progress.Maximum = righe.Length

            Case frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Csv

                Me.Progress.Maximum = Me.pDatiClimatici.Rows.Count

        End Select


        Me.Progress.Value = 0
        Me.Progress.Step = 50

        ' Half the panel wide and starting a quarter in, so the bar is centred horizontally.
        Me.Progress.Size = New Size(Me.Panel_wizardFine.Width / 2, 30)
        Me.Progress.Location = New Point(Me.Panel_wizardFine.Width / 4, Me.Panel_wizardFine.Height / 2)

        Me.Progress.Refresh()

    End Sub
    ''' <summary>
    ''' Gives every combo the same list of spreadsheet column names, then preselects the column
    ''' whose header matches the name expected for that field.
    ''' </summary>
    Private Sub RiempiCombo()

        On Error Resume Next

        Dim colonne_nomi(Me.pDatiClimatici.Columns.Count - 1) As String

        For i As Integer = 0 To Me.pDatiClimatici.Columns.Count - 1
            colonne_nomi(i) = Me.pDatiClimatici.Columns(i).ColumnName
        Next

        RiempiCombo(Me.cmbCol_Anno, colonne_nomi)
        PresettaCombo(Me.cmbCol_Anno, "anno")

        RiempiCombo(Me.cmbCol_Mese, colonne_nomi)
        PresettaCombo(Me.cmbCol_Mese, "mese")

        RiempiCombo(Me.cmbCol_Giorno, colonne_nomi)
        PresettaCombo(Me.cmbCol_Giorno, "giorno")

        RiempiCombo(Me.cmbCol_Ora, colonne_nomi)
        PresettaCombo(Me.cmbCol_Ora, "ora")

        RiempiCombo(Me.cmbCol_T, colonne_nomi)
        PresettaCombo(Me.cmbCol_T, "Te,air")

        RiempiCombo(Me.cmbCol_V, colonne_nomi)
        PresettaCombo(Me.cmbCol_V, "vw")

        RiempiCombo(Me.cmbCol_H, colonne_nomi)
        PresettaCombo(Me.cmbCol_H, "h")

        RiempiCombo(Me.cmbCol_IrrH, colonne_nomi)
        PresettaCombo(Me.cmbCol_IrrH, "isol h")

        RiempiCombo(Me.cmbCol_IrrN, colonne_nomi)
        PresettaCombo(Me.cmbCol_IrrN, "isol n")

        RiempiCombo(Me.cmbCol_IrrE, colonne_nomi)
        PresettaCombo(Me.cmbCol_IrrE, "isol e")

        RiempiCombo(Me.cmbCol_IrrS, colonne_nomi)
        PresettaCombo(Me.cmbCol_IrrS, "isol s")

        RiempiCombo(Me.cmbCol_IrrO, colonne_nomi)
        PresettaCombo(Me.cmbCol_IrrO, "isol o")

        RiempiCombo(Me.cmbCol_IrrDir, colonne_nomi)
        PresettaCombo(Me.cmbCol_IrrDir, "isol dir")

        RiempiCombo(Me.cmbCol_IrrDiff, colonne_nomi)
        PresettaCombo(Me.cmbCol_IrrDiff, "isol diff")

    End Sub
    ''' <summary>
    ''' Index 0 is always "-", meaning no column. ControllaCombo treats SelectedIndex 0 as not
    ''' chosen.
    ''' </summary>
    Private Sub RiempiCombo(ByRef cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal columns() As String)

        On Error Resume Next

        cmb.BeginUpdate()

        cmb.Items.Clear()
        cmb.Items.Add("-")
        cmb.Items.AddRange(columns)

        cmb.EndUpdate()

        cmb.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Case-insensitive match: an exact match wins first, then the first item starting with the
    ''' name. Example: with columns "Ora solare" and "Mese", "ora" selects "Ora solare" in the
    ''' second pass. With no match the combo stays on "-".
    ''' </summary>
    Private Sub PresettaCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal nome As String)

        On Error Resume Next

        nome = nome.ToLower()

        For i As Integer = 0 To cmb.Items.Count - 1

            If cmb.Items(i).ToString().ToLower() = nome Then

                cmb.SelectedIndex = i

                Exit Sub

            End If

        Next

        For i As Integer = 0 To cmb.Items.Count - 1

            If cmb.Items(i).ToString().ToLower().StartsWith(nome) Then

                cmb.SelectedIndex = i

                Exit Sub

            End If

        Next

    End Sub
    ''' <summary>
    ''' True when a real column is selected. Otherwise it warns with the field name and moves focus
    ''' to that combo, so the user lands on it.
    ''' </summary>
    Private Function ControllaCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal nome As String) As Boolean

        On Error Resume Next

        If cmb.SelectedIndex > 0 Then Return True

        MsgBox("Non hai selezionato la colonna per il campo " & nome, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)

        cmb.Focus()

        Return False

    End Function
    ''' <summary>
    ''' Year is not required, because PreparaCSV uses 2010 when no year column is chosen. Direct and
    ''' diffuse columns are required when chkDirDiff is checked, otherwise the horizontal one.
    ''' chkIrrad adds the four orientation columns.
    ''' </summary>
    Private Function ControllaCombo() As Boolean

        On Error Resume Next

        If Not ControllaCombo(Me.cmbCol_Mese, "Mese") Then Return False
        If Not ControllaCombo(Me.cmbCol_Giorno, "Giorno") Then Return False
        If Not ControllaCombo(Me.cmbCol_Ora, "Ora") Then Return False
        If Not ControllaCombo(Me.cmbCol_T, "Temperatura esterna") Then Return False
        If Not ControllaCombo(Me.cmbCol_V, "Velocità del vento") Then Return False
        If Not ControllaCombo(Me.cmbCol_H, "Umidità") Then Return False

        If Me.chkDirDiff.Checked Then
            If Not ControllaCombo(Me.cmbCol_IrrDir, "Irradiazione diretta") Then Return False
            If Not ControllaCombo(Me.cmbCol_IrrDiff, "Irradiazione diffusa") Then Return False
        Else
            If Not ControllaCombo(Me.cmbCol_IrrH, "Irradiazione orizzontale") Then Return False
        End If

        If Me.chkIrrad.Checked Then
            If Not ControllaCombo(Me.cmbCol_IrrN, "Irradiazione Nord") Then Return False
            If Not ControllaCombo(Me.cmbCol_IrrE, "Irradiazione Est") Then Return False
            If Not ControllaCombo(Me.cmbCol_IrrS, "Irradiazione Sud") Then Return False
            If Not ControllaCombo(Me.cmbCol_IrrO, "Irradiazione Ovest") Then Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' Writes one line per data row in a fixed order:
    ''' year;month;day;hour;temperature;wind;humidity, then the irradiance fields for tipoImport.
    ''' ReDim(7), (8) and (11) give 8, 9 and 12 fields.
    ''' </summary>
    Private Sub PreparaCSV()

        On Error Resume Next


        Dim buildCSV As New StringBuilder
        Dim splittedLine(0) As String

        Select Case tipoImport

            Case E_TIPO_IMPORTAZIONE.SoloOrizzontale
                ReDim splittedLine(7)

            Case E_TIPO_IMPORTAZIONE.DirettaDiffusa
                ReDim splittedLine(8)

            Case E_TIPO_IMPORTAZIONE.IrradOrientamenti
                ReDim splittedLine(11)

        End Select

        Dim cnt As Integer = 0

        For Each dlr As DataRow In Me.pDatiClimatici.Rows

            ' Reading stops at the first row whose month cell is empty, so trailing blank rows in
            ' the sheet are ignored.
            If String.IsNullOrEmpty(Convert.ToString(dlr(Me.cmbCol_Mese.Text))) Then Exit For


            cnt += 1


            ' With Step 50, the bar advances once every 50 rows. For example, 8760 rows give 175
            ' steps.
            If cnt = Me.Progress.Step Then
                Me.Progress.PerformStep()
                Me.Progress.Refresh()
                cnt = 0
            End If


            ' Clears the error state so that the check below sees only errors from this row, such
            ' as a date or hour cell that CInt cannot convert.
            Err.Clear()
            If Me.cmbCol_Anno.SelectedIndex > 0 Then
                splittedLine(0) = CInt(dlr(Me.cmbCol_Anno.Text))
            Else
                splittedLine(0) = 2010
            End If

            splittedLine(1) = CInt(dlr(Me.cmbCol_Mese.Text))
            splittedLine(2) = CInt(dlr(Me.cmbCol_Giorno.Text))
            splittedLine(3) = CInt(dlr(Me.cmbCol_Ora.Text))
            splittedLine(4) = dlr(Me.cmbCol_T.Text)
            splittedLine(5) = dlr(Me.cmbCol_V.Text)
            splittedLine(6) = dlr(Me.cmbCol_H.Text)

            Select Case tipoImport

                Case E_TIPO_IMPORTAZIONE.SoloOrizzontale

                    splittedLine(7) = dlr(Me.cmbCol_IrrH.Text)

                Case E_TIPO_IMPORTAZIONE.DirettaDiffusa

                    splittedLine(7) = dlr(Me.cmbCol_IrrDir.Text)
                    splittedLine(8) = dlr(Me.cmbCol_IrrDiff.Text)

                Case E_TIPO_IMPORTAZIONE.IrradOrientamenti

                    splittedLine(7) = dlr(Me.cmbCol_IrrH.Text)

                    splittedLine(8) = dlr(Me.cmbCol_IrrN.Text)
                    splittedLine(9) = dlr(Me.cmbCol_IrrE.Text)
                    splittedLine(10) = dlr(Me.cmbCol_IrrS.Text)
                    splittedLine(11) = dlr(Me.cmbCol_IrrO.Text)

            End Select

            ' Example: an invalid cell in the third table row reports row 3. Clearing the path
            ' makes ImportaCSV skip, and the final page reports failure.
            If Err.Number <> 0 Then
                MsgBox(String.Format("Valore non valido nella riga {0} dei dati", Me.pDatiClimatici.Rows.IndexOf(dlr) + 1), MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                Me.FileCSV_DatiClimatici = Nothing
                Exit Sub
            End If

            buildCSV.AppendLine(String.Join(";", splittedLine))

        Next


        ' The temp name comes from the source file. For example, dati.xls becomes dati.csv in the
        ' temp folder, and any existing file with that name is deleted first.
        Me.FileCSV_DatiClimatici = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetFileNameWithoutExtension(Me.pNomeFile) & ".csv")

        If File.Exists(Me.FileCSV_DatiClimatici) Then
            File.Delete(Me.FileCSV_DatiClimatici)
        End If

        Using writer As New StreamWriter(Me.FileCSV_DatiClimatici)
            writer.Write(buildCSV.ToString)
            writer.Close()
        End Using

        buildCSV = Nothing

    End Sub
    ''' <summary>
    ''' Resets the bar so the engine can report its own progress. On any error the result is set to
    ''' Nothing, and the temp file is deleted after the call either way.
    ''' </summary>
    Private Sub ImportaCSV()

        On Error Resume Next
        Me.Progress.Value = 0
        If Me.FileCSV_DatiClimatici Is Nothing Then Exit Sub

        Err.Clear()
        Me._ComuneImportato = Me.MotoreOrario.ImportaDatiDaENISOCSV(Me.FileCSV_DatiClimatici, Me.Comune.Nome, Me.Comune.Latitudine, Me.Comune.Longitudine, Me.Comune.TimeZone, Me.chkRicalcola.Checked, Me.Progress, Tailored)
        If Err.Number <> 0 Then Me._ComuneImportato = Nothing

        File.Delete(Me.FileCSV_DatiClimatici)


    End Sub
    ''' <summary>
    ''' The EPW file is read directly, using the year from txtAnno. If the imported municipality has
    ''' no name, the user is asked for one, and "Nuovo comune" is used when the answer is empty.
    ''' </summary>
    Private Sub ImportaEPW()

        On Error Resume Next

        Me.Progress.Value = 0

        Me._ComuneImportato = Me.MotoreOrario.ImportaDatiDaEnergyPlus(Me.lblnomefile.Text, Me.chkH.Checked, Me.Progress, Convert.ToInt32(Me.txtAnno.Value), Tailored)

        If Not Me.ComuneImportato Is Nothing Then


            If Me.ComuneImportato.Nome = "" Then
                Me.ComuneImportato.Nome = InputBox("Nome del comune", "Comune", "")
            End If

            If Me.ComuneImportato.Nome = "" Then Me.ComuneImportato.Nome = "Nuovo comune"

        End If

    End Sub


    Private Sub Wizard1_CancelButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub Wizard1_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick

        On Error Resume Next

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps the wizard on the current page.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.NextButtonClick

        On Error Resume Next

        If Me.WizardPageImport.IsSelected Then

            If String.IsNullOrEmpty(Me.lblnomefile.Text) Then
                MsgBox("Seleziona un file da importare", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                e.Cancel = True
                Exit Sub
            End If

            If Me.tipoFile = E_TIPO_FILE.Csv Then


                If Me.lblnomefile.Text <> pNomeFile OrElse Me.chkSaltaPrimaRiga.Checked <> pHeader Then

                    If Me.lblnomefile.Text.ToLower.EndsWith(".csv") Then
                        Me.pDatiClimatici = RensaTra.Excel.CSVReader.CSV_toTable(Me.lblnomefile.Text, Me.chkSaltaPrimaRiga.Checked, ";")
                    Else
                        Me.pDatiClimatici = RensaTra.Excel.CSVReader.Excel_toTable(Me.lblnomefile.Text, "", Me.chkSaltaPrimaRiga.Checked)
                    End If

                    ' An unreadable or empty file keeps the user on the import page. Because
                    ' pNomeFile is not updated, the next attempt reloads.
                    If Me.pDatiClimatici Is Nothing OrElse Me.pDatiClimatici.Rows.Count = 0 Then
                        MsgBox("Il file da importare è vuoto o non compatibile", MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                        e.Cancel = True
                        Exit Sub
                    End If


                    Call MostraFile()
                    Call RiempiCombo()

                    pNomeFile = Me.lblnomefile.Text
                    pHeader = Me.chkSaltaPrimaRiga.Checked

                End If

                ' Runs on every Next, not only after a reload, because the irradiance checkboxes
                ' may have changed since the file was loaded.
                Me.cmbCol_IrrH.Enabled = tipoImport <> E_TIPO_IMPORTAZIONE.DirettaDiffusa
                Me.PanelCol_Orientamento.Visible = tipoImport = E_TIPO_IMPORTAZIONE.IrradOrientamenti
                Me.PanelCol_DirDiff.Visible = tipoImport = E_TIPO_IMPORTAZIONE.DirettaDiffusa


            End If

        End If

        If Me.WizardPageFoglio.IsSelected Then

            ' Blocks moving to the last page, and therefore the import, until every required
            ' column is chosen.
            If Not ControllaCombo() Then e.Cancel = True : Exit Sub

        End If


    End Sub

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click

        On Error Resume Next

        ChiediFile()

    End Sub

    Private Sub LinkEsempio_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkEsempio.LinkClicked

        ApriEsempio()

    End Sub
    Private Sub Wizard1_HelpButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.HelpButtonClick

        ApriEsempio()

    End Sub

    ''' <summary>
    ''' Shared by the three checkboxes. Select Case True takes the first checked box in the order H,
    ''' DirDiff, Irrad. For example, chkH and chkIrrad both checked gives SoloOrizzontale, and with
    ''' none checked tipoImport keeps its value.
    ''' </summary>
    Private Sub chkH_CheckedChanged(sender As Object, e As EventArgs) Handles chkH.CheckedChanged, chkDirDiff.CheckedChanged, chkIrrad.CheckedChanged

        On Error Resume Next

        Select Case True

            Case Me.chkH.Checked : Me.tipoImport = E_TIPO_IMPORTAZIONE.SoloOrizzontale
            Case Me.chkDirDiff.Checked : Me.tipoImport = E_TIPO_IMPORTAZIONE.DirettaDiffusa
            Case Me.chkIrrad.Checked : Me.tipoImport = E_TIPO_IMPORTAZIONE.IrradOrientamenti

        End Select

    End Sub

    Private Sub Wizard1_WizardPageChanged(sender As Object, e As WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged

        ' The import runs on entering the last page, and the wizard then finishes by itself, or
        ' closes as cancelled when nothing was imported. For
        ' EPW this page follows the first one directly because the column page was removed.
        If e.NewPage Is Me.WizardPageFine Then

            ' Must run before the import so the bar's maximum matches the data being processed.
            PreparaProgress()

            Me.Cursor = Cursors.WaitCursor


            Select Case tipoFile

                Case frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Epw

                    Call ImportaEPW()


                Case frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Csv

                    Call PreparaCSV()
                    Call ImportaCSV()

            End Select

            Me.Cursor = Cursors.Default

            If Me.ComuneImportato Is Nothing Then
                Me.Progress.Text = "Importazione non riuscita"
                MsgBox("Importazione non riuscita", MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            Me.Progress.Text = "Importazione terminata con successo"
            ' The stepped progress can stop short of the maximum; for example, 8760 rows reach
            ' 8750 with a step of 50. The bar is therefore filled explicitly.
            Me.Progress.Value = Me.Progress.Maximum
            Me.Wizard1.NavigateFinish()

        End If

    End Sub

    ''' <summary>
    ''' Keys that IsKeyPermesso rejects are marked handled, so the grid ignores them.
    ''' </summary>
    Private Sub gridDati_KeyDown(sender As Object, e As KeyEventArgs) Handles gridDati.KeyDown

        e.Handled = Not TERMOLOG.Strumenti.Griglia.IsKeyPermesso(e.KeyCode)

    End Sub
End Class
End Namespace
