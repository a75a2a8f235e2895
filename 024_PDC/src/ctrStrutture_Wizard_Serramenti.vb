' Builds a wizard page where the user describes windows: shared glass, frame and closure types and
' box or curtain options come from combo boxes and checkboxes, while each grid row gives one
' window's size and dividers. New_Load is called first: it takes the first glass-type code,
' creates the Struttura template from it and presets the combos. Controlla can then warn about
' rows with missing sizes. GetStruttureSelezionate combines each sized row with the shared
' settings and Struttura's code into one serramento object. Grid edits, the toolbar buttons and
' resizing keep the row names and the width of the name column up to date.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.clWizardStrutture_Serramento
Imports TERMOLOG.Strumenti
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.DotNetBar

Public Class ctrStrutture_Wizard_Serramenti
    ''' <summary>
    ''' Holds the rich tooltips attached to the box and curtain checkboxes in InitForm.
    ''' </summary>
    Private Tooltip As SuperTooltip
    ''' <summary>
    ''' Template built in New_Load_Serramento; its Codice is copied into every returned serramento,
    ''' and its CodiceToString prefixes every row name.
    ''' </summary>
    Private Struttura As clWizardStrutture_Serramento

    Public Sub New()

        ' Chiamata richiesta da progettazione
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.InitForm()
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, any failing step is skipped and the rest of the setup still runs.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        ' Item order matters: GetStrutturaSelezionata casts SelectedIndex straight to the frame
        ' and glass enums, so each position must match the enum's numeric value.
        Me.cmbVetro.Items.AddRange(New String() {"Vetro singolo", "Doppio vetro", "Doppio vetro basso emissivo", "Triplo vetro", "Triplo vetro basso emissivo"})
        Me.cmbTelaio.Items.AddRange(New String() {"Poliuretano", "PVC", "Legno duro", "Legno tenero", "Metallo", "Metallo con taglio termico"})

        ' The fifth item (index 4) is the one that enables the curtains checkbox in
        ' cmbChiusure_SelectedIndexChanged; its index is also cast to E_TIPO_CHIUSURA.
        Me.cmbChiusure.Items.AddRange(New String() {"Chiusure in alluminio", "Chiusure in legno e plastica senza riempimento in schiuma", "Chiusure in plastica con riempimento in schiuma", "Chiusure in legno da 25 a 30 mm di spessore", "Nessuna chiusura"})

        Me.ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta
        Me.btnAggiungi.Image = My.Resources.Add_16x16
        Me.btnDuplica.Image = My.Resources.Resources.duplica_16
        Me.btnElimina.Image = My.Resources.Resources.elimina_16
        Me.btnNuovo.Image = My.Resources.Resources.nuovo_

        Me.btnAggiungi.ToolTipText = "Aggiunge una riga"
        Me.btnDuplica.ToolTipText = "Duplica la riga corrente"
        Me.btnElimina.ToolTipText = "Elimina la riga corrente"
        Me.btnNuovo.ToolTipText = "Elimina tutte le righe"

        ' Called again by btnNuovo_Click to reset the grid, so everything it sets must be safe to
        ' apply twice.
        Me.initGrid()

        Me.ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta

        '*********************************************************************
        'Tooltips
        Me.Tooltip = New SuperTooltip
        Tooltip_InitSuperTooltip(Me.Tooltip)
        Tooltip_CreaSuper(Me.Tooltip, Me.chkCassonetti, "Cassonetti", "Indica se le finestre sono dotate di cassonetti", Nothing)
        Tooltip_CreaSuper(Me.Tooltip, Me.chkTende, "Tende", "Indica se le finestre sono dotate di tende", Nothing)

    End Sub

    ''' <summary>
    ''' Sets up gridFinestre as seven columns under a header row: name, width, height, frame
    ''' thickness, horizontal and vertical divider counts, and divider thickness. It ends with no
    ''' data rows.
    ''' </summary>
    Private Sub initGrid()

        Me.gridFinestre.BeginUpdate()

        ' With the command stack off, these setup changes cannot be undone by the user.
        Me.gridFinestre.Model.CommandStack.Enabled = False

        Me.gridFinestre.ColCount = 7

        initGriglia(Me.gridFinestre, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
        PulisciGriglia(Me.gridFinestre)
        GrigliaDefaultAlignRight(Me.gridFinestre)
        Me.gridFinestre.Font = New Font("Segoe UI", 10)
        Me.gridFinestre.Properties.RowHeaders = True
        Me.gridFinestre.DefaultRowHeight = 30
        Me.gridFinestre.NumberedRowHeaders = True
        Me.gridFinestre.ListBoxSelectionMode = SelectionMode.None

        ' Column 0 is the numbered row header, which is hidden further down.
        Me.gridFinestre.ColWidths(0) = 22

        Dim totColumnWidth As Single

        '***************************************
        Me.gridFinestre(0, 1).Text = "NOME"
        Me.gridFinestre(0, 2).Text = "LARGHEZZA" & vbCrLf & "FINESTRA [cm]"
        Me.gridFinestre(0, 3).Text = "ALTEZZA" & vbCrLf & "FINESTRA [cm]"
        Me.gridFinestre(0, 4).Text = "SPESSORE" & vbCrLf & "TELAIO [cm]"
        Me.gridFinestre(0, 5).Text = "N° DIVISORI" & vbCrLf & "ORIZZONTALI"
        Me.gridFinestre(0, 6).Text = "N° DIVISORI" & vbCrLf & "VERTICALI"
        Me.gridFinestre(0, 7).Text = "SPESSORE" & vbCrLf & "DIVISORI [cm]"
        '***************************************
        Me.gridFinestre.ColStyles(1).CellTipText = "Nome del serramento"
        Me.gridFinestre.ColStyles(2).CellTipText = "Larghezza in cm del serramento"
        Me.gridFinestre.ColStyles(3).CellTipText = "Altezza in cm del serramento"
        Me.gridFinestre.ColStyles(4).CellTipText = "Larghezza in cm del telaio"
        Me.gridFinestre.ColStyles(5).CellTipText = "Numero di divisori orizzontali"
        Me.gridFinestre.ColStyles(6).CellTipText = "Numero di divisori verticali"
        Me.gridFinestre.ColStyles(7).CellTipText = "Larghezza in cm delle division"
        '***************************************
        Me.gridFinestre.ColStyles(0).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridFinestre.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Bolds and greys each header cell. Columns 3 to 7 get the "#,##0" display format, so 12.5
        ' cm in column 3 shows as 13 while the stored value stays 12.5.
        For col = 1 To Me.gridFinestre.ColCount
            Me.gridFinestre(0, col).Font.Bold = True
            Me.gridFinestre(0, col).TextColor = Color.Gray
            Me.gridFinestre.ColStyles(col).VerticalAlignment = GridVerticalAlignment.Middle
            If col > 2 Then
                Me.gridFinestre.ColStyles(col).Format = "#,##0"
                Continue For
            End If
        Next

        Me.gridFinestre.ColWidths(2) = 100
        Me.gridFinestre.ColWidths(3) = 100
        Me.gridFinestre.ColWidths(4) = 120
        Me.gridFinestre.ColWidths(5) = 120
        Me.gridFinestre.ColWidths(6) = 120
        Me.gridFinestre.ColWidths(7) = 135

        Me.gridFinestre.HideCols.SetRange(0, 0, True)

        ' Sums the fixed widths of columns 2 to 7 (100+100+120+120+120+135 = 695) so the name
        ' column can take the remaining space.
        For col = 2 To Me.gridFinestre.ColCount
            totColumnWidth += Me.gridFinestre.ColWidths(col)
            'Condizione per FORMATTAZIONI e PER ALTRO
            Select Case col
                ' Sizes and the two thicknesses must be numbers of at least 1; a typed 0 is
                ' rejected by the grid, although Aggiungi seeds 0 in code.
                Case 2, 3, 4, 7     'float
                    Me.gridFinestre.ColStyles(col).CellValueType = GetType(Double)
                    Me.gridFinestre.ColStyles(col).StrictValueType = True
                    Me.gridFinestre.ColStyles(col).CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec
                    Me.gridFinestre.ColStyles(col).ValidateValue.Minimum = 1
                    Me.gridFinestre.ColStyles(col).ValidateValue.ErrorMessage = "Valore non numerico"
                ' Divider counts must be whole numbers from 0 to 20.
                Case 5, 6   'interi
                    Me.gridFinestre.ColStyles(col).CellValueType = GetType(Integer)
                    Me.gridFinestre.ColStyles(col).StrictValueType = True
                    Me.gridFinestre.ColStyles(col).ValidateValue.Minimum = 0
                    Me.gridFinestre.ColStyles(col).ValidateValue.Maximum = 20
                    Me.gridFinestre.ColStyles(col).ValidateValue.ErrorMessage = "Valore non numerico"

            End Select
        Next

        ' The name cell is static because RicalcoloNomi always writes its text.
        With Me.gridFinestre.ColStyles(1)
            .CellType = GridCellTypeName.Static
        End With

        ' For a grid 900 pixels wide, column 1 becomes 900 - 695 - 2 = 203. SistemaColonne repeats
        ' this rule on resize.
        Me.gridFinestre.ColWidths(1) = (Me.gridFinestre.GridBounds.Width - totColumnWidth) - 2

        ' Header row height is 1.5 times the default (45 with the default of 30), which leaves
        ' room for the two-line captions.
        Me.gridFinestre.RowHeights(0) = Me.gridFinestre.DefaultRowHeight * 1.5
        ' Drops every data row, which makes this method also the reset used by btnNuovo_Click.
        Me.gridFinestre.RowCount = 0
        Me.gridFinestre(0, 0).Borders.Left = bordoGriglia

        Me.gridFinestre.EndUpdate()
    End Sub

    ''' <summary>
    ''' Public entry point; it is expected to run before the other public methods, because they rely
    ''' on Struttura and the combo selections set here.
    ''' </summary>
    Public Sub New_Load(ByVal elencoStrutture As List(Of clWizardStrutture_Opaca.CODICE_STRUTTURA))
        On Error Resume Next

        ' Only the first code whose type is VETRO is loaded; Exit For ignores any later glass
        ' codes.
        For Each codice As clWizardStrutture_Opaca.CODICE_STRUTTURA In elencoStrutture
            If clWizardStrutture_Opaca.TipoFromCodice(codice) = TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.VETRO Then
                Me.New_Load_Serramento(codice)
                Exit For
            End If
        Next

        ' Guarantees at least one row to edit, appended at the end through Aggiungi(0).
        If Me.gridFinestre.RowCount = 0 Then
            Me.Aggiungi(0)
        End If

        Me.BordoSinistroGriglia()

    End Sub

    Private Sub New_Load_Serramento(ByVal codice As clWizardStrutture_Opaca.CODICE_STRUTTURA)
        On Error Resume Next
        ' The template's frame, glass and closure values become the combo indexes below, the
        ' reverse of the casts in GetStrutturaSelezionata.
        Me.Struttura = CreaSerramento(codice)

        With Me.Struttura
            Me.cmbTelaio.SelectedIndex = .TipoTelaio
            Me.cmbVetro.SelectedIndex = .TipoVetro
            Me.cmbChiusure.SelectedIndex = .TipoChiusura
        End With

        Me.BordoSinistroGriglia()

    End Sub

    ''' <summary>
    ''' Returns True when every row has a positive width and height. Otherwise it asks whether to go
    ''' on, warning that unsized rows will be ignored, and returns True only when the dialog result
    ''' is OK.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next
        ' Commits a cell still being edited, so the value just typed is included in the check.
        Me.gridFinestre.EndEdit()

        Dim controllo As Boolean = True
        Dim largh As Double
        Dim alt As Double

        ' Stops at the first row whose width or height is 0 or less; one such row is enough to
        ' trigger the question.
        For riga = 1 To Me.gridFinestre.RowCount
            largh = Me.gridFinestre(riga, 2).CellValue
            alt = Me.gridFinestre(riga, 3).CellValue

            If largh <= 0 OrElse alt <= 0 Then
                controllo = False
                Exit For
            End If
        Next

        If Not controllo Then
            Dim msgAvviso As String = String.Format("Non hai indicato le dimensioni per uno o più serramenti.{0}" &
                                                   "Proseguendo le righe senza dimensioni verranno ignorate in fase di creazione.{0}" &
                                                   "Vuoi proseguire?", vbCrLf)
            Using msg = New RensaTra.Controlli.LogicalMsgBox(msgAvviso, RensaTra.Controlli.LogicalMsgBox.E_TipoBottoni.YESNO)
                If msg.ShowDialog(Me) = DialogResult.OK Then
                    Return True
                Else
                    Return False
                End If
            End Using
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns one serramento per row with positive width and height, in grid order. Rows rejected
    ''' by GetStrutturaSelezionata are left out, so an all-empty grid yields an empty list.
    ''' </summary>
    Public Function GetStruttureSelezionate() As List(Of clWizardStrutture_Serramento)
        On Error Resume Next

        Dim list As New List(Of clWizardStrutture_Serramento)
        For riga = 1 To Me.gridFinestre.RowCount
            Dim str As clWizardStrutture_Serramento = Me.GetStrutturaSelezionata(riga)
            If str IsNot Nothing Then
                list.Add(str)
            End If
        Next

        Return list
    End Function

    ''' <summary>
    ''' Combines one grid row with the shared combo and checkbox settings. It returns Nothing when
    ''' width or height is not positive, matching the rule Controlla warns about.
    ''' </summary>
    Private Function GetStrutturaSelezionata(ByVal riga As Integer) As clWizardStrutture_Serramento
        On Error Resume Next

        Dim largh As Double = Me.gridFinestre(riga, 2).CellValue
        Dim alt As Double = Me.gridFinestre(riga, 3).CellValue

        If largh <= 0 OrElse alt <= 0 Then Return Nothing

        Dim serramento As New clWizardStrutture_Serramento
        serramento.Codice = Me.Struttura.Codice

        With serramento
            ' Casts each combo index to its enum, so the display order set in InitForm decides the
            ' stored type.
            .TipoTelaio = CType(cmbTelaio.SelectedIndex, MATERIALE_TELAIO)
            .TipoVetro = CType(cmbVetro.SelectedIndex, TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_VETRO)
            .TipoChiusura = CType(cmbChiusure.SelectedIndex, TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_CHIUSURA)

            ' Curtains can only be true with closure index 4, because the combo handler clears the
            ' checkbox otherwise.
            .Tende = Me.chkTende.Checked
            .Cassonetto = Me.chkCassonetti.Checked
            .CassonettoIsolato = Me.chkCAssonettiIsolati.Checked

            .Nome = Me.gridFinestre(riga, 1).Text
            .Altezza = alt
            .Larghezza = largh
        End With


        With serramento

            Dim spessoreTelaio As Double = Me.gridFinestre(riga, 4).CellValue
            Dim numDivOrizzontali As Integer = Me.gridFinestre(riga, 5).CellValue
            Dim numDivVerticali As Integer = Me.gridFinestre(riga, 6).CellValue
            Dim spessore As Double = Me.gridFinestre(riga, 7).CellValue
            ' Keeps dividers consistent: a zero thickness clears both counts, and zero counts
            ' clear the thickness. For example, 2 horizontal, 0 vertical and thickness 0 give 0,
            ' 0, 0.
            If spessore = 0 Then
                numDivVerticali = 0
                numDivOrizzontali = 0
            End If

            If numDivVerticali = 0 And numDivOrizzontali = 0 Then
                spessore = 0
            End If

            ' A missing frame thickness defaults to 10 cm and is written back into the grid, so
            ' this read also edits the row.
            If spessoreTelaio = 0 Then
                spessoreTelaio = 10
                Me.gridFinestre(riga, 4).CellValue = spessoreTelaio
            End If

            .SpessTelaio = spessoreTelaio
            .NDivOrizz = numDivOrizzontali
            .NDivVert = numDivVerticali
            .SpessDiv = spessore

        End With

        Return serramento
    End Function

#Region "Gestione grid"

    ''' <summary>
    ''' Rebuilds every row name in order and allows deletion only while more than one row exists.
    ''' </summary>
    Private Sub RicalcoloNomi()
        On Error Resume Next
        btnElimina.Enabled = gridFinestre.RowCount > 1
        Me.gridFinestre.BeginUpdate()

        Dim listRicalcolati As New List(Of String)

        For riga = 1 To Me.gridFinestre.RowCount
            Me.gridFinestre(riga, 0).Borders.Left = bordoGriglia
            Me.RicalcoloNomi_Riga(riga, listRicalcolati)
            ' Names are added after each row is processed, so each row is checked for duplicates
            ' only against the rows above it.
            listRicalcolati.Add(Me.gridFinestre(riga, 1).Text)
        Next

        Me.gridFinestre.EndUpdate()
        Me.gridFinestre.Refresh()
    End Sub

    ''' <summary>
    ''' Names a row as the template code plus "[width x height]", built from the displayed cell
    ''' text. If a row above already uses that name, a two-digit counter is appended.
    ''' </summary>
    Private Sub RicalcoloNomi_Riga(ByVal riga As Integer, ByVal elenco As List(Of String))
        On Error Resume Next

        Dim msg As String = String.Format("{0} [{1}x{2}]",
                                          Me.Struttura.CodiceToString(),
                                          Me.gridFinestre(riga, 2).Text,
                                          Me.gridFinestre(riga, 3).Text)


        msg = msg.Trim

        Dim ripetizione As Integer = 1
        ' Two 120x140 rows become "<code> [120x140]" and "<code> [120x140] (01)"; a third becomes
        ' "... (02)". At most 1000 tries are made, and the last candidate is kept either way.
        For i = 1 To 1000
            If elenco.Contains(msg) Then
                msg = String.Format("{0} [{1}x{2}] ({3})",
                                    Me.Struttura.CodiceToString(),
                                    Me.gridFinestre(riga, 2).Text,
                                    Me.gridFinestre(riga, 3).Text,
                                    ripetizione.ToString("00"))
                msg = msg.Trim
                ripetizione += 1
            Else
                Exit For
            End If
        Next

        Me.gridFinestre(riga, 1).Text = msg
    End Sub

    ''' <summary>
    ''' With riga above 0, inserts an empty row below riga and focuses it; otherwise appends a row
    ''' at the end. It then zeroes the numeric cells, renames all rows and opens the new width cell
    ''' for editing.
    ''' </summary>
    Private Sub Aggiungi(ByVal riga As Integer)
        On Error Resume Next
        If riga > 0 Then
            riga += 1
            Me.gridFinestre.Rows.InsertRange(riga, 1)
            Me.gridFinestre.CurrentCell.MoveTo(riga, 1, GridSetCurrentCellOptions.SetFocus + GridSetCurrentCellOptions.ScrollInView)
        Else
            Me.gridFinestre.RowCount += 1
            riga = Me.gridFinestre.RowCount
        End If

        ' Zeros mark the row as unsized, so Controlla and GetStrutturaSelezionata treat it as
        ' empty until the user fills it.
        Me.gridFinestre(riga, 2).CellValue = 0
        Me.gridFinestre(riga, 3).CellValue = 0
        Me.gridFinestre(riga, 4).CellValue = 0
        Me.gridFinestre(riga, 5).CellValue = 0
        Me.gridFinestre(riga, 6).CellValue = 0
        Me.gridFinestre(riga, 7).CellValue = 0
        Me.RicalcoloNomi()
        Me.BordoSinistroGriglia()

        Me.gridFinestre.CurrentCell.MoveTo(riga, 2)
        Me.gridFinestre.CurrentCell.BeginEdit()
    End Sub

    ''' <summary>
    ''' Draws the grey left border on column 1 cells that have none, from the header row through the
    ''' last row, then refits the name column.
    ''' </summary>
    Private Sub BordoSinistroGriglia()
        On Error Resume Next

        For riga = 0 To Me.gridFinestre.RowCount
            If Me.gridFinestre(riga, 1).Borders.HasLeft = False Then
                Me.gridFinestre(riga, 1).Borders.Left = bordoGrigio220
            End If
        Next
        Me.SistemaColonne()
    End Sub

    Private Sub cmbChiusure_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChiusure.SelectedIndexChanged
        ' Curtains are allowed only with closure index 4; unchecking the box when it is disabled
        ' stops a hidden true value from reaching GetStrutturaSelezionata.
        Me.chkTende.Enabled = Me.cmbChiusure.SelectedIndex = 4
        If Me.chkTende.Enabled = False Then
            Me.chkTende.Checked = False
        End If
    End Sub

    Private Sub chkCassonetti_CheckedChanged(sender As Object, e As EventArgs) Handles chkCassonetti.CheckedChanged
        ' Only enables the insulated option; its checked state is not cleared and is still read in
        ' GetStrutturaSelezionata.
        Me.chkCAssonettiIsolati.Enabled = Me.chkCassonetti.Checked
    End Sub

#Region "Bottoni"
    Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click
        On Error Resume Next
        ' A row index of 0 or less (header or no selection) makes Aggiungi append at the end
        ' instead of inserting below.
        Dim riga As Integer = Me.gridFinestre.CurrentCell.RowIndex
        Me.Aggiungi(riga)
    End Sub

    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        On Error Resume Next

        Dim riga As Integer = Me.gridFinestre.CurrentCell.RowIndex
        If riga > 0 Then
            ' The new row goes above the current one, which moves the source down to riga + 1,
            ' where its values are copied from.
            Me.gridFinestre.Rows.InsertRange(riga, 1)
            For col = 1 To Me.gridFinestre.ColCount
                Me.gridFinestre(riga, col).CellValue = Me.gridFinestre(riga + 1, col).CellValue
            Next
        Else
            MsgBox("Seleziona la riga da duplicare", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
        RicalcoloNomi()
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        On Error Resume Next

        Dim riga As Integer = Me.gridFinestre.CurrentCell.RowIndex
        If riga > 0 Then
            Dim msgAvviso As String = "Elimino la riga selezionata"

            If MsgBox(msgAvviso, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                ' Syncfusion's RemoveRange takes first and last row, so passing riga twice removes
                ' just that row.
                Me.gridFinestre.Rows.RemoveRange(riga, riga)
            End If
        End If
        RicalcoloNomi()
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        Dim msgAvviso As String = "Elimino tutte le righe compilate"
        If MsgBox(msgAvviso, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Return

        ' Clears every row and adds one fresh empty row.
        Me.initGrid()
        Me.Aggiungi(0)
    End Sub

#End Region

    Private Sub gridFinestre_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridFinestre.CurrentCellEditingComplete
        On Error Resume Next
        ' Width and height are part of the names, so editing either one renames all rows.
        If Me.gridFinestre.CurrentCell.ColIndex = 2 Or Me.gridFinestre.CurrentCell.ColIndex = 3 Then
            Me.RicalcoloNomi()
        End If

        If Me.gridFinestre.CurrentCell.ColIndex = 5 Or Me.gridFinestre.CurrentCell.ColIndex = 6 Then
            ' Reads the just-edited text from the renderer. If the count is above 0 and the row's
            ' divider thickness is 0 or less, the thickness defaults to 8 cm.
            Dim numDiv As Integer = Me.gridFinestre.CurrentCell.Renderer.ControlText
            If numDiv > 0 Then
                Dim spess As Double = Me.gridFinestre(Me.gridFinestre.CurrentCell.RowIndex, 7).CellValue
                If spess <= 0 Then
                    Me.gridFinestre(Me.gridFinestre.CurrentCell.RowIndex, 7).CellValue = 8
                End If
            End If
        End If
    End Sub

    Private Sub gridFinestre_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridFinestre.CurrentCellKeyPress
        On Error Resume Next
        Dim grid As Syncfusion.Windows.Forms.Grid.GridControl = CType(sender, GridControl)

        ' Outside the name column, a '.' or ',' that is not Programma.Sep_Dec is replaced by it.
        ' For example, with Sep_Dec "," typing "." in "12" gives "12,".
        If grid.CurrentCell.ColIndex > 1 Then
            If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
                If Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then Return

                ' Marks the key as handled so the wrong separator is not also inserted. The right
                ' one is appended at the end of the text, whatever the caret position, and the
                ' caret moves to the end.
                e.Handled = True
                With CType(grid.CurrentCell.Renderer, GridTextBoxCellRenderer)
                    .ControlText += Programma.Sep_Dec
                    .TextBox.SelectionStart = .TextBox.TextLength
                    .TextBox.SelectionLength = 1
                End With
            End If
        End If

    End Sub

#End Region

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        ' Keeps the name column filling the space left by the fixed columns whenever the control
        ' changes size.
        SistemaColonne()
    End Sub

    Private Sub SistemaColonne()
        On Error Resume Next

        Dim totColumnWidth As Single
        For i = 2 To Me.gridFinestre.ColCount
            totColumnWidth += Me.gridFinestre.ColWidths(i)
        Next

        ' Same rule as in initGrid: the grid width minus columns 2 to 7 minus 2 pixels, with
        ' hidden column 0 not counted.
        Me.gridFinestre.ColWidths(1) = (Me.gridFinestre.GridBounds.Width - totColumnWidth) - 2
    End Sub

End Class
