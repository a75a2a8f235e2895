' Lets the user list windows (serramenti) of a single glazed structure type, one per grid row:
' name, width, height, frame width, horizontal and vertical divider counts and divider width, with
' shared glass, frame and closure choices in combo boxes. New_Load must run first, because it sets
' Struttura from the first code of type VETRO, and both row naming and result building read that
' object. Each row edit, add, duplicate or delete ends in RicalcoloNomi, which rebuilds unique row
' names. Controlla warns about rows without dimensions, and GetStruttureSelezionate turns the
' remaining rows into result objects.
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports RensaTra.Controlli

Public Class ctrStrutture_Wizard_Serramenti
    ''' <summary>
    ''' Super tooltip shared by the cassonetti and tende check boxes, created once in InitForm.
    ''' </summary>
    Private Tooltip As SuperTooltip

    ''' <summary>
    ''' Template built by New_Load_Serramento; its Codice and CodiceToString are reused for every
    ''' row's result and name.
    ''' </summary>
    Private Struttura As Archivi.Elementi.clWizardStrutture_Serramento


    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    ''' <summary>
    ''' Each failing step is skipped under On Error Resume Next, so a missing resource leaves the
    ''' rest of the setup running.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        ' The item order matters: SelectedIndex is stored directly as TipoVetro, TipoTelaio and
        ' TipoChiusura, and is set back from them when loading.
        cmbVetro.Items.AddRange({"Vetro singolo", "Doppio vetro", "Doppio vetro basso emissivo", "Triplo vetro", "Triplo vetro basso emissivo"})

        cmbTelaio.Items.AddRange({"Poliuretano", "PVC", "Legno duro", "Legno tenero", "Metallo", "Metallo con taglio termico"})

        ' "Nessuna chiusura" must stay at the index equal to E_TIPO_CHIUSURA.Nessuna, because
        ' cmbChiusure_SelectedIndexChanged compares the index against that value.
        cmbChiusure.Items.AddRange({"Chiusure in alluminio", "Chiusure in legno e plastica senza riempimento in schiuma", "Chiusure in plastica con riempimento in schiuma", "Chiusure in legno da 25 a 30 mm di spessore", "Nessuna chiusura"})

        ToolStrip1.Renderer = New MyRendererToolbarPiatta

        btnAggiungi.Image = My.Resources.Add_16x16
        btnDuplica.Image = My.Resources.Resources.duplica_16
        btnElimina.Image = My.Resources.Resources.elimina_16
        btnNuovo.Image = My.Resources.Resources.nuovo_

        btnAggiungi.ToolTipText = My.Resources.Aggiunge_una_riga
        btnDuplica.ToolTipText = My.Resources.Duplica_la_riga_corrente
        btnElimina.ToolTipText = My.Resources.Elimina_la_riga_corrente
        btnNuovo.ToolTipText = My.Resources.Elimina_tutte_le_righe

        Call initGrid()

        Tooltip = New SuperTooltip
        Call Tooltip_InitSuperTooltip(Tooltip)
        Call Tooltip_CreaSuper(Tooltip, chkCassonetti, My.Resources.Cassonetti, "Indica se le finestre sono dotate di cassonetti", Nothing)
        Call Tooltip_CreaSuper(Tooltip, chkTende, "Tende", "Indica se le finestre sono dotate di tende", Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch with seven data columns and no rows; btnNuovo_Click relies on
    ''' this to clear all rows.
    ''' </summary>
    Private Sub initGrid()
        Dim somma As Single
        Dim I As Integer

        Call gridFinestre.BeginUpdate()

        ' Edits to this grid are not recorded on the undo stack.
        gridFinestre.Model.CommandStack.Enabled = False

        gridFinestre.ColCount = 7

        Call initGriglia(gridFinestre, BackColor, New BrushInfo(Color.WhiteSmoke))
        Call PulisciGriglia(gridFinestre)
        Call GrigliaDefaultAlignRight(gridFinestre)

        gridFinestre.Properties.RowHeaders = True
        gridFinestre.DefaultRowHeight = 21

        gridFinestre.NumberedRowHeaders = True
        gridFinestre.ListBoxSelectionMode = SelectionMode.None

        gridFinestre.ColWidths(0) = 22
        gridFinestre.Item(0, 1).Text = My.Resources.Nome0
        gridFinestre.Item(0, 2).Text = "L" & vbNewLine & "[cm]"
        gridFinestre.Item(0, 3).Text = "H" & vbNewLine & "[cm]"
        gridFinestre.Item(0, 4).Text = "S tel" & vbNewLine & "[cm]"
        gridFinestre.Item(0, 5).Text = "n°H"
        gridFinestre.Item(0, 6).Text = "n°V"
        gridFinestre.Item(0, 7).Text = "S div" & vbNewLine & "[cm]"

        gridFinestre.ColStyles(1).CellTipText = My.Resources.Nome_del_serramento
        gridFinestre.ColStyles(2).CellTipText = My.Resources.Larghezza_in_cm_del_serramento
        gridFinestre.ColStyles(3).CellTipText = My.Resources.Altezza_in_cm_del_serramento
        gridFinestre.ColStyles(4).CellTipText = My.Resources.Larghezza_in_cm_del_telaio
        gridFinestre.ColStyles(5).CellTipText = My.Resources.Numero_di_divisori_orizzontal
        gridFinestre.ColStyles(6).CellTipText = My.Resources.Numero_di_divisori_verticali
        gridFinestre.ColStyles(7).CellTipText = My.Resources.Larghezza_in_cm_delle_division

        'anagrafica
        gridFinestre.ColStyles(0).HorizontalAlignment = GridHorizontalAlignment.Center
        gridFinestre.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left

        For I = 1 To gridFinestre.ColCount
            gridFinestre.Item(0, I).Font.Bold = True
            gridFinestre.Item(0, I).TextColor = Color.Gray

            gridFinestre.ColStyles(I).VerticalAlignment = GridVerticalAlignment.Middle
            If I > 2 Then
            Else
                gridFinestre.ColStyles(I).Format = "#,##0"
            End If
        Next

        ' Columns 2 to 7 get a fixed 80 px width, and somma collects their total (6 × 80 = 480) so
        ' column 1 can take the remaining space.
        For I = 2 To gridFinestre.ColCount

            gridFinestre.ColWidths(I) = 80
            somma += gridFinestre.ColWidths(I)

            Select Case I
                ' Lengths in cm are typed as Double and must be at least 1 when entered, using the
                ' same decimal separator that the key-press handler inserts.
                Case 2, 3, 4, 7
                    gridFinestre.ColStyles(I).CellValueType = GetType(Double)
                    gridFinestre.ColStyles(I).StrictValueType = True
                    gridFinestre.ColStyles(I).CurrencyEdit.CurrencyDecimalSeparator = Sep_Dec()
                    gridFinestre.ColStyles(I).ValidateValue.Minimum = 1
                    gridFinestre.ColStyles(I).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor11

                ' Divider counts are whole numbers from 0 to 20.
                Case 5, 6
                    gridFinestre.ColStyles(I).CellValueType = GetType(Integer)
                    gridFinestre.ColStyles(I).StrictValueType = True
                    gridFinestre.ColStyles(I).ValidateValue.Minimum = 0
                    gridFinestre.ColStyles(I).ValidateValue.Maximum = 20
                    gridFinestre.ColStyles(I).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor12
            End Select
        Next

        gridFinestre.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        ' Name column fills the rest of the grid. For example, a grid 800 px wide with a 17 px
        ' scroll bar gives 800 − 480 − 22 − 17 − 10 = 271 px. OnResize repeats this calculation.
        gridFinestre.ColWidths(1) = gridFinestre.Width - somma - gridFinestre.ColWidths(0) - SystemInformation.VerticalScrollBarWidth - 10

        ' Header row is double height so the two-line captions such as "L" / "[cm]" fit.
        gridFinestre.RowHeights(0) = gridFinestre.DefaultRowHeight * 2

        ' Leaves only the header row; New_Load or btnNuovo_Click then adds the first data row.
        gridFinestre.RowCount = 0

        gridFinestre.Item(0, 0).Borders.Left = bordoGriglia

        Call gridFinestre.EndUpdate()
    End Sub

    ''' <summary>
    ''' Only the first code whose type is VETRO is used; the rest of the list is ignored. At least
    ''' one row is always present afterwards.
    ''' </summary>
    Public Sub New_Load(elencoStrutture As List(Of Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA))
        On Error Resume Next

        Dim codice As Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA

        For Each codice In elencoStrutture
            If Archivi.Elementi.clWizardStrutture_Opaca.TipoFromCodice(codice) = Archivi.Elementi.Opaca.E_TIPO.VETRO Then
                Call New_Load_Serramento(codice)
                Exit For
            End If
        Next

        If gridFinestre.RowCount = 0 Then Call Aggiungi(0)
    End Sub

    Private Sub New_Load_Serramento(codice As Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA)
        On Error Resume Next

        ' Selecting the combo items here fires cmbChiusure_SelectedIndexChanged, so the tende
        ' check box state follows the loaded closure type.
        Struttura = Archivi.Elementi.clWizardStrutture_Serramento.CreaSerramento(codice)

        With Struttura
            cmbTelaio.SelectedIndex = .TipoTelaio
            cmbVetro.SelectedIndex = .TipoVetro
            cmbChiusure.SelectedIndex = .TipoChiusura
        End With

    End Sub

    ''' <summary>
    ''' Returns True either when every row has a width and height above zero, or when the user
    ''' agrees to go on. In that second case GetStrutturaSelezionata later drops the incomplete
    ''' rows.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next

        Dim flag As Boolean
        Dim i As Integer
        Dim x As Double
        Dim y As Double
        Dim msg As String

        ' Commits any edit in progress so CellValue reflects what the user typed.
        Call gridFinestre.EndEdit()

        flag = True

        ' Stops at the first row whose width or height is zero or less; one such row is enough to
        ' ask the question.
        For i = 1 To gridFinestre.RowCount
            x = gridFinestre.Item(i, 2).CellValue
            y = gridFinestre.Item(i, 3).CellValue

            If x <= 0 OrElse y <= 0 Then
                flag = False
                Exit For
            End If
        Next

        If Not flag Then
            msg = "Non hai indicato le dimensioni per uno o più serramenti." & vbNewLine &
                "Proseguendo le righe senza dimensioni verranno ignorate in fase di creazione." & vbNewLine &
                "Vuoi proseguire?"


            Using msgbox As LogicalMsgBox = New LogicalMsgBox(msg,
                                         LogicalMsgBox.E_TipoBottoni.YESNO)
                If msgbox.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End If

        Return True
    End Function

    ''' <summary>
    ''' Rows are taken in grid order; rows without dimensions come back as Nothing and are left out.
    ''' </summary>
    Public Function GetStruttureSelezionate() As List(Of Termolog.Archivi.Elementi.clWizardStrutture_Serramento)
        On Error Resume Next

        Dim elenco As List(Of Termolog.Archivi.Elementi.clWizardStrutture_Serramento) = New List(Of Termolog.Archivi.Elementi.clWizardStrutture_Serramento)
        Dim riga As Integer
        Dim i As Archivi.Elementi.clWizardStrutture_Serramento

        With gridFinestre

            For riga = 1 To .RowCount

                i = GetStrutturaSelezionata(riga)
                If i IsNot Nothing Then elenco.Add(i)

            Next

        End With

        Return elenco
    End Function

    ''' <summary>
    ''' Combines the shared combo and check box choices with the row's own sizes, normalising the
    ''' divider values along the way.
    ''' </summary>
    Private Function GetStrutturaSelezionata(riga As Integer) As Termolog.Archivi.Elementi.clWizardStrutture_Serramento
        On Error Resume Next

        Dim i As Archivi.Elementi.clWizardStrutture_Serramento
        Dim L As Double
        Dim H As Double

        L = gridFinestre.Item(riga, 2).CellValue
        H = gridFinestre.Item(riga, 3).CellValue

        ' Rows with width or height at zero or below yield no structure.
        If L <= 0 OrElse H <= 0 Then Return Nothing

        i = New Archivi.Elementi.clWizardStrutture_Serramento

        i.Codice = Struttura.Codice

        i.TipoTelaio = cmbTelaio.SelectedIndex
        i.TipoVetro = cmbVetro.SelectedIndex
        i.TipoChiusura = cmbChiusure.SelectedIndex
        i.Tende = chkTende.Checked
        i.Cassonetto = chkCassonetti.Checked
        i.CassonettoIsolato = chkCAssonettiIsolati.Checked

        i.Nome = gridFinestre.Item(riga, 1).Text
        i.Altezza = H
        i.Larghezza = L

        With i
            Dim stel As Double
            Dim noriz As Integer
            Dim nvert As Integer
            Dim sdiv As Double

            stel = gridFinestre.Item(riga, 4).CellValue
            noriz = gridFinestre.Item(riga, 5).CellValue
            nvert = gridFinestre.Item(riga, 6).CellValue
            sdiv = gridFinestre.Item(riga, 7).CellValue

            ' The two rules tie divider width to divider counts. For example, with stel 0, noriz
            ' 2, nvert 1 and sdiv 0, both counts become 0, sdiv stays 0 and stel becomes 10.
            If sdiv = 0 Then
                nvert = 0
                noriz = 0
            End If

            If nvert = 0 And noriz = 0 Then
                sdiv = 0
            End If

            ' A missing frame width defaults to 10 cm, and the default is written back into the
            ' grid so the user sees it.
            If stel = 0 Then
                stel = 10

                gridFinestre.Item(riga, 4).CellValue = stel
            End If


            .SpessTelaio = stel
            .NDivOrizz = noriz
            .NDivVert = nvert
            .SpessDiv = sdiv

        End With

        Return i
    End Function

    ''' <summary>
    ''' Delete is only allowed while more than one row exists, so the grid never becomes empty
    ''' through that button. Names are checked only against rows above, so the first of several
    ''' identical rows keeps the plain name.
    ''' </summary>
    Private Sub RicalcoloNomi()
        On Error Resume Next

        Dim i As Integer
        Dim elenco As List(Of String)

        btnElimina.Enabled = gridFinestre.RowCount > 1

        Call gridFinestre.BeginUpdate()

        elenco = New List(Of String)

        For i = 1 To gridFinestre.RowCount
            ' Re-applies the row-header left border on every row, including rows just inserted.
            gridFinestre.Item(i, 0).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGriglia
            Call RicalcoloNomi_Riga(i, elenco)
            elenco.Add(gridFinestre.Item(i, 1).Text)
        Next

        Call gridFinestre.EndUpdate()

        Call gridFinestre.Refresh()

    End Sub

    ''' <summary>
    ''' Builds the name as the structure code plus " [LxH]" from the cell text, then appends a
    ''' two-digit counter while the name is already taken. For example, a third 120x140 row finds
    ''' the plain name and "(01)" already used and becomes "... [120x140] (02)". The search stops
    ''' after 1000 attempts.
    ''' </summary>
    Private Sub RicalcoloNomi_Riga(riga As Integer, elenco As List(Of String))
        On Error Resume Next

        Dim nome As String
        Dim c As Integer
        Dim i As Integer

        nome = Struttura.CodiceToString & " [" & gridFinestre.Item(riga, 2).Text & "x" & gridFinestre.Item(riga, 3).Text & "]"
        nome = nome.Trim

        c = 1
        For i = 1 To 1000
            If elenco.Contains(nome) Then
                nome = Struttura.CodiceToString & " [" & gridFinestre.Item(riga, 2).Text & "x" & gridFinestre.Item(riga, 3).Text & "] (" & c.ToString("00") & ")"
                nome = nome.Trim

                c += 1
            Else
                Exit For
            End If
        Next

        gridFinestre.Item(riga, 1).Text = nome
    End Sub

    ''' <summary>
    ''' A positive riga inserts the new row just below that row; 0 appends the row at the end.
    ''' Either way the new row gets zero sizes, is named, and opens the width cell for editing.
    ''' </summary>
    Private Sub Aggiungi(riga As Integer)
        On Error Resume Next

        If riga > 0 Then
            riga += 1
            gridFinestre.Rows.InsertRange(riga, 1)
            gridFinestre.CurrentCell.MoveTo(riga, 1, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView)
        Else
            gridFinestre.RowCount += 1
            riga = gridFinestre.RowCount
        End If

        ' Zero sizes mark the row as incomplete until the user fills it in: Controlla asks about
        ' such rows and GetStrutturaSelezionata skips them.
        gridFinestre.Item(riga, 2).CellValue = 0
        gridFinestre.Item(riga, 3).CellValue = 0

        gridFinestre.Item(riga, 4).CellValue = 0
        gridFinestre.Item(riga, 5).CellValue = 0
        gridFinestre.Item(riga, 6).CellValue = 0
        gridFinestre.Item(riga, 7).CellValue = 0

        Call RicalcoloNomi()

        gridFinestre.CurrentCell.MoveTo(riga, 2)
        gridFinestre.CurrentCell.BeginEdit()
    End Sub

    Private Sub cmbChiusure_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChiusure.SelectedIndexChanged
        ' Curtains can only be chosen when there is no closure; otherwise the box is also
        ' unchecked so a hidden choice is not carried into the results.
        chkTende.Enabled = (cmbChiusure.SelectedIndex = Archivi.Elementi.Finestra.E_TIPO_CHIUSURA.Nessuna)
        If Not chkTende.Enabled Then chkTende.Checked = False
    End Sub

    Private Sub chkCassonetti_CheckedChanged(sender As Object, e As EventArgs) Handles chkCassonetti.CheckedChanged
        ' The insulated option applies only to windows with cassonetti.
        chkCAssonettiIsolati.Enabled = chkCassonetti.Checked
    End Sub

    Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click
        On Error Resume Next

        Dim riga As Integer

        ' Row 0 is the header, or no current row, so Aggiungi appends at the end in that case.
        riga = gridFinestre.CurrentCell.RowIndex

        Call Aggiungi(riga)
    End Sub

    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        On Error Resume Next

        Dim c As Integer
        Dim riga As Integer

        riga = gridFinestre.CurrentCell.RowIndex
        If riga > 0 Then
            ' Inserting at riga pushes the selected row down to riga + 1; its values are then
            ' copied into the new row above it, and RicalcoloNomi gives the copy a numbered name.
            gridFinestre.Rows.InsertRange(riga, 1)
            For c = 1 To gridFinestre.ColCount
                gridFinestre.Item(riga, c).CellValue = gridFinestre.Item(riga + 1, c).CellValue
            Next

        Else
            MsgBox(My.Resources.Seleziona_la_riga_da_duplicare, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        RicalcoloNomi()
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        On Error Resume Next

        Dim riga As Integer

        riga = gridFinestre.CurrentCell.RowIndex

        If riga > 0 Then
            If MsgBox(My.Resources.Elimino_la_riga_selezionata, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                ' Removes only the single row riga; the range runs from riga to riga.
                gridFinestre.Rows.RemoveRange(riga, riga)
            End If
        End If

        RicalcoloNomi()
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        On Error Resume Next

        ' Only an explicit No cancels; the grid is then rebuilt empty with one new row, while the
        ' combo and check box choices stay as they were.
        If MsgBox(My.Resources.Elimino_tutte_le_righe_compila, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        Call initGrid()
        Call Aggiungi(0)
    End Sub

    Private Sub gridFinestre_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridFinestre.CurrentCellEditingComplete
        On Error Resume Next

        ' Width or height changes alter the generated names, so all names are rebuilt.
        If (gridFinestre.CurrentCell.ColIndex = 2) Or (gridFinestre.CurrentCell.ColIndex = 3) Then
            RicalcoloNomi()
        End If

        If (gridFinestre.CurrentCell.ColIndex = 5) Or (gridFinestre.CurrentCell.ColIndex = 6) Then

            Dim xdif As Integer
            Dim sdiv As Double

            ' Reads the editor's text, since the divider count just typed is what matters here.
            xdif = CInt(gridFinestre.CurrentCell.Renderer.ControlText)

            If xdif > 0 Then
                sdiv = gridFinestre.Item(gridFinestre.CurrentCell.RowIndex, 7).CellValue

                ' Entering a divider count without a divider width defaults the width to 8 cm.
                ' Otherwise GetStrutturaSelezionata would reset the counts to 0.
                If sdiv <= 0 Then
                    gridFinestre.Item(gridFinestre.CurrentCell.RowIndex, 7).CellValue = 8.0

                End If

            End If

        End If

    End Sub

    Private Sub gridFinestre_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridFinestre.CurrentCellKeyPress
        On Error Resume Next

        Dim myGrid As Syncfusion.Windows.Forms.Grid.GridControl
        Dim myRenderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer

        myGrid = CType(sender, Syncfusion.Windows.Forms.Grid.GridControl)

        ' Applies to every column after the name column. A '.' or ',' that differs from the
        ' Sep_Dec separator is swallowed, and the correct separator is appended at the end of the
        ' text instead. For example, typing "." after "12" gives "12," when the separator is ",".
        If myGrid.CurrentCell.ColIndex > 1 Then
            If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
                If Not Asc(e.KeyChar.ToString) = Asc(Trim(Sep_Dec)) Then
                    e.Handled = True
                    myRenderer = CType(myGrid.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                    myRenderer.ControlText = myRenderer.ControlText + Sep_Dec()
                    myRenderer.TextBox.SelectionStart = myRenderer.TextBox.TextLength
                    myRenderer.TextBox.SelectionLength = 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the name column filling the grid width with the same formula as initGrid, so the
    ''' fixed-width columns never change size.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        Dim I As Single
        Dim J As Integer

        For J = 2 To gridFinestre.ColCount
            I += gridFinestre.ColWidths(J)
        Next

        gridFinestre.ColWidths(1) = gridFinestre.Width - I - gridFinestre.ColWidths(0) - SystemInformation.VerticalScrollBarWidth - 10

    End Sub
End Class
