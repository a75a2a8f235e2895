' A user control that shows one grid row per energy carrier of a season. The user types initial,
' final and additional meter readings and spending; the control derives consumption and unit cost
' and writes everything back to the season. New_Load fills the grid through Mostra, and edits,
' pastes and meter state changes feed Calcola. Registra validates with Controlla, recalculates and
' rebuilds each carrier's reading from the grid, then raises Registrato. Stagione must be set
' before New_Load, and pModificato tracks unsaved grid edits between loads and saves.
Namespace TERMOLOG.Contabilizzazione
Public Class ctrStagione_Vettori
    ''' <summary>
    ''' Values are the grid column indices, with row 0 as the header row. The SelectionChanging and
    ''' PasteCellText handlers use the literals 1–3, 7, 9 and 4, 5, 6, 8 for these same columns, so
    ''' reordering the enum means updating those literals too.
    ''' </summary>
    Private Enum E_COLONNA
        Vettore = 1
        Servizio = 2
        UM = 3
        LetturaIni = 4
        LetturaFin = 5
        LetturaAgg = 6
        Consumo = 7
        Spesa = 8
        Costo = 9
        FuoriUso = 10
    End Enum
    ''' <summary>
    ''' Raised only at the end of a successful Registra, carrying the GUID of the saved season.
    ''' </summary>
    Public Event Registrato(guid As String)

    Public Property Stagione As Archivi.Contabilizzazione.Stagione
    Public Property Vettore As Archivi.Contabilizzazione.VettoreEnergetico

    ''' <summary>
    ''' Set by key presses and meter state changes in the grid, and cleared by Mostra and Registra,
    ''' so it means grid edits not yet written to Stagione.
    ''' </summary>
    Private pModificato As Boolean
    Public ReadOnly Property Modificato As Boolean
        Get
            Return pModificato
        End Get
    End Property

    ''' <summary>
    ''' The position of each entry is the meter state value. Mostra indexes this list with
    ''' StatoContatore, and Registra casts the stored index back to E_STATO_CONTATORE, so the order
    ''' added in initForm must match the enum values.
    ''' </summary>
    Private listaStatiContatore As New Specialized.StringCollection
    ''' <summary>
    ''' InitializeComponent must run first because initForm configures the grid that the designer
    ''' code creates.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni aggiuntive di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub
    ''' <summary>
    ''' Cancels any selection that touches a read-only column: Vettore, Servizio and UM (1–3),
    ''' Consumo (7) or Costo (9). A range over columns 2–5 is cancelled as a whole, not trimmed.
    ''' </summary>
    Private Sub gridContVettori_SelectionChanging(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles gridContVettori.SelectionChanging
        If e.Range.IntersectsWith(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cols(1, 3)) Then e.Cancel = True
        If e.Range.IntersectsWith(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cols(7, 7)) Then e.Cancel = True
        If e.Range.IntersectsWith(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cols(9, 9)) Then e.Cancel = True
    End Sub
    ''' <summary>
    ''' Pasting is accepted only into the input columns: the three readings and Spesa. The full
    ''' recalculation is queued with BeginInvoke so it runs after the pasted text has reached the
    ''' cells.
    ''' </summary>
    Private Sub gridContVettori_PasteCellText(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridPasteCellTextEventArgs) Handles gridContVettori.PasteCellText
        On Error Resume Next
        If e.ColIndex = 4 Or e.ColIndex = 5 Or e.ColIndex = 6 Or e.ColIndex = 8 Then
            BeginInvoke(New MethodInvoker(Sub() Calcola()))
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps the current cell off the static columns by rewriting the target cell before it
    ''' activates.
    ''' </summary>
    Private Sub gridContVettori_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridContVettori.CurrentCellActivating
        On Error Resume Next
        Select Case e.ColIndex
            ' Name and service cells send the cursor to the initial reading on the same row.
            Case E_COLONNA.Vettore, E_COLONNA.Servizio
                e.ColIndex = E_COLONNA.LetturaIni
            ' Editable columns are left as requested.
            Case E_COLONNA.LetturaIni,
                E_COLONNA.LetturaFin,
                E_COLONNA.LetturaAgg,
                E_COLONNA.Spesa,
                E_COLONNA.FuoriUso
            Case Else
                ' Reached for UM, Consumo, Costo and any other column. When the ScrollInView
                ' option is set, each computed column jumps forward to the next input column, and
                ' the remaining columns move to the initial reading of the next row.
                If (e.Options And Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView) = Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView Then
                    If e.ColIndex = E_COLONNA.Consumo Then
                        e.ColIndex = E_COLONNA.Spesa
                    ElseIf e.ColIndex = E_COLONNA.Costo Then
                        e.ColIndex = E_COLONNA.FuoriUso
                    Else
                        ' Wraps around: activating from the last row lands on row 1. For example,
                        ' with 3 rows, row 3 goes to row 1, column LetturaIni.
                        If e.RowIndex = sender.rowcount Then
                            e.RowIndex = 1
                        Else
                            e.RowIndex += 1
                        End If
                        e.ColIndex = E_COLONNA.LetturaIni
                    End If
                Else
                    ' Without ScrollInView the target becomes the additional reading of the same
                    ' row.
                    e.ColIndex = E_COLONNA.LetturaAgg
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Selects the carrier of the current cell's row, then opens its editor.
    ''' </summary>
    Private Sub gridContVettori_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridContVettori.CellDoubleClick
        SelezionaGeneratore()
        ModificaGeneratore()
    End Sub
    ''' <summary>
    ''' Keeps Vettore in step with the row of the current cell.
    ''' </summary>
    Private Sub gridContVettori_CurrentCellMoved(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellMovedEventArgs) Handles gridContVettori.CurrentCellMoved
        SelezionaGeneratore()
    End Sub
    Private Sub gridContVettori_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridContVettori.CellClick
        SelezionaGeneratore()
    End Sub
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ModificaGeneratore()
    End Sub
    ''' <summary>
    ''' Handles a new meter state chosen in the FuoriUso combo; closes other than Done are ignored.
    ''' The FuoriUso cell's Tag holds the previous state index, which is used to restore the combo
    ''' if the user refuses.
    ''' </summary>
    Private Sub gridContVettori_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles gridContVettori.CurrentCellCloseDropDown
        On Error Resume Next
        Dim curRay As Integer
        Dim qct As Double
        Dim i As Integer
        If e.PopupCloseType = Syncfusion.Windows.Forms.PopupCloseType.Done Then
            curRay = gridContVettori.CurrentCell.RowIndex
            i = listaStatiContatore.IndexOf(gridContVettori.CurrentCell.Renderer.ControlText)
            ' Index above 0 means a state other than "Funzionante". Those states clear the
            ' readings, spending and consumption. If consumption is above 0, the user is asked
            ' first, and answering No restores the old text and leaves Tag and pModificato
            ' unchanged.
            If i > 0 Then
                qct = CDbl(gridContVettori(curRay, E_COLONNA.Consumo).Text)
                If qct > 0 Then
                    If MsgBox("Le letture saranno annullate. Procedo?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.No Then
                        gridContVettori.CurrentCell.Renderer.ControlText = listaStatiContatore(gridContVettori(curRay, E_COLONNA.FuoriUso).Tag)
                        Exit Sub
                    End If
                End If
                gridContVettori(curRay, E_COLONNA.LetturaIni).Text = 0
                gridContVettori(curRay, E_COLONNA.LetturaFin).Text = 0
                gridContVettori(curRay, E_COLONNA.LetturaAgg).Text = 0
                gridContVettori(curRay, E_COLONNA.Consumo).Text = 0
                gridContVettori(curRay, E_COLONNA.Spesa).Text = 0
            End If
            ' The chosen index is stored as the row's state and is later read by Registra.
            gridContVettori(curRay, E_COLONNA.FuoriUso).Tag = i
            pModificato = True
        End If
    End Sub
    ''' <summary>
    ''' Either decimal key is turned into the program's decimal separator. If the separator is ","
    ''' and the user types "." into "12", the key is swallowed and the text becomes "12,". The caret
    ''' is then moved to the end of the text.
    ''' </summary>
    Private Sub gridContVettori_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridContVettori.CurrentCellKeyPress
        Dim CurCellRender As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                CurCellRender = DirectCast(gridContVettori.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                CurCellRender.ControlText &= Strumenti.Programma.Sep_Dec()
                CurCellRender.TextBox.SelectionStart = CurCellRender.TextBox.TextLength
                CurCellRender.TextBox.SelectionLength = 1
            End If
        End If
        ' Any key press in a cell counts as a change, even one that leaves the value the same.
        pModificato = True
    End Sub
    ''' <summary>
    ''' Recomputes consumption and unit cost for the edited row only.
    ''' </summary>
    Private Sub gridContVettori_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridContVettori.CurrentCellEditingComplete
        Calcola(gridContVettori.CurrentCell.RowIndex)
    End Sub
    ''' <summary>
    ''' Imports readings from another season, which the dialog keeps from being the current one.
    ''' New_Load then redraws the grid from Stagione, so unsaved grid edits are overwritten and
    ''' pModificato is cleared.
    ''' </summary>
    Private Sub LinkCopia_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkCopia.LinkClicked
        On Error Resume Next
        Using sel As New frmSelezionaStagione
            sel.GUID_Escludere = Stagione.GUID
            If sel.ShowDialog = DialogResult.OK Then
                Stagione.ImportaLetture_Vettori(ilCondo.Contabilizzazione.Stagioni.Find(sel.GUID_StagioneSelezionata))
                New_Load()
            End If

        End Using
    End Sub
    ''' <summary>
    ''' Builds the fixed grid layout once. Rows are added later by Mostra.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        BackColor = Color.White
        listaStatiContatore.Add("Funzionante")
        listaStatiContatore.Add("Guasto")
        listaStatiContatore.Add("Non installato")
        Call Strumenti.RibbonControl.initExpandable(ExpandablePanelConsumi, True, False, True)
        Call Strumenti.Griglia.initGriglia(gridContVettori, BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Call Strumenti.Griglia.GrigliaDefaultAlignRight(gridContVettori)
        ' No data rows until Mostra sizes the grid to the carrier count.
        gridContVettori.RowCount = 0
        gridContVettori.ColCount = 10
        gridContVettori.Properties.RowHeaders = False
        gridContVettori(0, E_COLONNA.Vettore).Text = "Vettore"
        gridContVettori.ColStyles(E_COLONNA.Vettore).CellTipText = "Nome del vettore"
        gridContVettori(0, E_COLONNA.Servizio).Text = "Servizio"
        gridContVettori.ColStyles(E_COLONNA.Servizio).CellTipText = "Servizio servito dal vettore"
        gridContVettori(0, E_COLONNA.UM).Text = "UM"
        gridContVettori.ColStyles(E_COLONNA.UM).CellTipText = "Unità di misura"
        gridContVettori(0, E_COLONNA.LetturaIni).Text = "Lett. iniziale"
        gridContVettori.ColStyles(E_COLONNA.LetturaIni).CellTipText = "Lettura iniziale del contatore"
        gridContVettori(0, E_COLONNA.LetturaFin).Text = "Lett. finale"
        gridContVettori.ColStyles(E_COLONNA.LetturaFin).CellTipText = "Lettura finale del contatore"
        gridContVettori(0, E_COLONNA.LetturaAgg).Text = "Lett. agg."
        gridContVettori.ColStyles(E_COLONNA.LetturaAgg).CellTipText = "Lettura aggiuntiva di correzione"
        gridContVettori(0, E_COLONNA.Consumo).Text = "Consumo"
        gridContVettori.ColStyles(E_COLONNA.Consumo).CellTipText = "Consumo totale"
        gridContVettori(0, E_COLONNA.Spesa).Text = "Spesa"
        gridContVettori.ColStyles(E_COLONNA.Spesa).CellTipText = "Spesa di combustibile"
        gridContVettori(0, E_COLONNA.Costo).Text = "Costo unit."
        gridContVettori.ColStyles(E_COLONNA.Costo).CellTipText = "Costo unitario"
        gridContVettori(0, E_COLONNA.FuoriUso).Text = "Stato"
        gridContVettori.ColStyles(E_COLONNA.FuoriUso).CellTipText = "Stato del contatore"
        gridContVettori.ColStyles(E_COLONNA.Vettore).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        gridContVettori.ColStyles(E_COLONNA.Servizio).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridContVettori.ColStyles(E_COLONNA.UM).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridContVettori.ColStyles(E_COLONNA.Vettore).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridContVettori.ColStyles(E_COLONNA.Servizio).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridContVettori.ColStyles(E_COLONNA.UM).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        ' Consumo and Costo are static cells, so their values come only from Mostra and Calcola.
        ' Their column Format applies to the CellValue those methods set.
        gridContVettori.ColStyles(E_COLONNA.Consumo).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridContVettori.ColStyles(E_COLONNA.Consumo).Format = "N2"
        gridContVettori.ColStyles(E_COLONNA.Costo).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridContVettori.ColStyles(E_COLONNA.Costo).Format = "N4"
        gridContVettori.ColWidths(E_COLONNA.Vettore) = 150
        gridContVettori.ColWidths(E_COLONNA.Servizio) = 55
        gridContVettori.ColWidths(E_COLONNA.UM) = 35
        gridContVettori.ColWidths(E_COLONNA.LetturaIni) = 80
        gridContVettori.ColWidths(E_COLONNA.LetturaFin) = 80
        gridContVettori.ColWidths(E_COLONNA.LetturaAgg) = 80
        gridContVettori.ColWidths(E_COLONNA.Consumo) = 70
        gridContVettori.ColWidths(E_COLONNA.Spesa) = 70
        gridContVettori.ColWidths(E_COLONNA.Costo) = 75
        gridContVettori.ColWidths(E_COLONNA.FuoriUso) = 110
        ' Sizes the control to fit columns 1 through 10 exactly.
        gridContVettori.Width = gridContVettori.ColWidths.GetTotal(1, E_COLONNA.FuoriUso)
        gridContVettori.DefaultRowHeight = 20
        gridContVettori.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        ' Enter moves down a row, and moving past the last cell sends focus to the next control on
        ' the form.
        gridContVettori.Model.Options.WrapCellBehavior = Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior.NextControlInForm
        gridContVettori.ListBoxSelectionMode = SelectionMode.None
    End Sub
    ''' <summary>
    ''' Turns row i's state cell into an exclusive drop-down over listaStatiContatore, which limits
    ''' its text to the three state names. The close handler relies on this when it looks up the
    ''' chosen name with IndexOf.
    ''' </summary>
    Private Sub MettiCombo(ByVal i As Integer)
        On Error Resume Next
        gridContVettori(i, E_COLONNA.FuoriUso).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
        gridContVettori(i, E_COLONNA.FuoriUso).ExclusiveChoiceList = True
        gridContVettori(i, E_COLONNA.FuoriUso).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
        gridContVettori(i, E_COLONNA.FuoriUso).ChoiceList = listaStatiContatore
        gridContVettori(i, E_COLONNA.FuoriUso).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
    End Sub
    Public Sub New_Load()
        ' The copy link is shown only when there is more than one season, because the current
        ' season cannot be picked as the source.
        LinkCopia.Visible = ilCondo.Contabilizzazione.Stagioni.Count > 1
        Mostra()
    End Sub
    ''' <summary>
    ''' Fills one grid row per carrier. Carrier index nRay goes to row nRay + 1, and the Vettore
    ''' cell's Tag keeps nRay so Registra writes each row back to its own carrier. For example, 3
    ''' carriers give rows 1 to 3 with Tags 0 to 2.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        Dim ray As Integer = 1
        Dim nRay As Integer
        Dim nColWidth As Single
        gridContVettori.RowCount = Stagione.VettoriEnergetici.Count
        For nRay = 0 To Stagione.VettoriEnergetici.Count - 1
            gridContVettori(ray, E_COLONNA.Vettore).Text = Stagione.VettoriEnergetici(nRay).Nome
            gridContVettori(ray, E_COLONNA.Vettore).Tag = nRay
            gridContVettori(ray, E_COLONNA.Servizio).Text = Stagione.VettoriEnergetici(nRay).Servizi
            gridContVettori(ray, E_COLONNA.UM).Text = Stagione.VettoriEnergetici(nRay).GetUM
            ' Readings and spending are stored as N2-formatted text, which Controlla and Calcola
            ' later parse with IsNumeric and CDbl.
            gridContVettori(ray, E_COLONNA.LetturaIni).Text = Stagione.VettoriEnergetici(nRay).LetturaContatore.L1.ToString("N2")
            gridContVettori(ray, E_COLONNA.LetturaFin).Text = Stagione.VettoriEnergetici(nRay).LetturaContatore.L2.ToString("N2")
            gridContVettori(ray, E_COLONNA.LetturaAgg).Text = Stagione.VettoriEnergetici(nRay).LetturaContatore.L2N.ToString("N2")
            gridContVettori(ray, E_COLONNA.Consumo).CellValue = Stagione.VettoriEnergetici(nRay).LetturaContatore.Qct
            gridContVettori(ray, E_COLONNA.Consumo).BackColor = Color.WhiteSmoke
            gridContVettori(ray, E_COLONNA.Spesa).Text = Stagione.VettoriEnergetici(nRay).LetturaContatore.Spesa.ToString("N2")
            gridContVettori(ray, E_COLONNA.Costo).CellValue = Stagione.VettoriEnergetici(nRay).LetturaContatore.CostoUnitario
            gridContVettori(ray, E_COLONNA.Costo).BackColor = Color.WhiteSmoke
            ' The state is shown as its name from the list and kept as its numeric index in Tag.
            ' The close handler and Registra read the Tag, not the text.
            gridContVettori(ray, E_COLONNA.FuoriUso).Text = listaStatiContatore(Stagione.VettoriEnergetici(nRay).LetturaContatore.StatoContatore)
            gridContVettori(ray, E_COLONNA.FuoriUso).Tag = Stagione.VettoriEnergetici(nRay).LetturaContatore.StatoContatore
            MettiCombo(ray)
            ray += 1
        Next
        ' Recomputes the grid width from the current column widths, plus 1.
        For ray = 1 To gridContVettori.ColCount
            nColWidth += gridContVettori.ColWidths(ray)
        Next
        gridContVettori.Width = nColWidth + 1
        Call Strumenti.Griglia.SettaHGriglia(gridContVettori, True, -1)
        ' Filling the grid is not an edit, so the modified flag is reset.
        pModificato = False
    End Sub
    ''' <summary>
    ''' Returns False without changing Stagione when any input cell is not numeric. Otherwise it
    ''' recalculates all rows so Consumo and Costo match the inputs, then gives each carrier a new
    ''' reading object filled from its grid row.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        Dim n As Integer
        If Not Controlla() Then Return False
        Calcola()
        For ray = 1 To gridContVettori.RowCount
            ' Carrier index saved by Mostra, so a grid row always maps back to the carrier it was
            ' loaded from.
            n = gridContVettori(ray, E_COLONNA.Vettore).Tag
            Stagione.VettoriEnergetici(n).LetturaContatore = New Archivi.Contabilizzazione.LetturaContatoreCalore
            Stagione.VettoriEnergetici(n).LetturaContatore.L1 = CDbl(gridContVettori(ray, E_COLONNA.LetturaIni).Text)
            Stagione.VettoriEnergetici(n).LetturaContatore.L2 = CDbl(gridContVettori(ray, E_COLONNA.LetturaFin).Text)
            Stagione.VettoriEnergetici(n).LetturaContatore.L2N = CDbl(gridContVettori(ray, E_COLONNA.LetturaAgg).Text)
            Stagione.VettoriEnergetici(n).LetturaContatore.Qct = CDbl(gridContVettori(ray, E_COLONNA.Consumo).CellValue)
            Stagione.VettoriEnergetici(n).LetturaContatore.Spesa = CDbl(gridContVettori(ray, E_COLONNA.Spesa).Text)
            Stagione.VettoriEnergetici(n).LetturaContatore.CostoUnitario = CDbl(gridContVettori(ray, E_COLONNA.Costo).CellValue)
            ' The state comes from the FuoriUso Tag, the list index, cast to the reading's state
            ' enum.
            Stagione.VettoriEnergetici(n).LetturaContatore.StatoContatore = CType(CInt(gridContVettori(ray, E_COLONNA.FuoriUso).Tag), Archivi.Contabilizzazione.LetturaContatoreCalore.E_STATO_CONTATORE)
        Next
        pModificato = False
        RaiseEvent Registrato(Stagione.GUID)
        Return True
    End Function
    ''' <summary>
    ''' Scans rows top to bottom, checking the initial, final and additional readings and then
    ''' spending in each row. It stops at the first non-numeric cell, shows a message, moves the
    ''' cursor there and returns False. Computed columns are not checked. An empty grid passes.
    ''' </summary>
    Private Function Controlla()
        On Error Resume Next
        For ray As Integer = 1 To gridContVettori.RowCount
            For Each col As E_COLONNA In {E_COLONNA.LetturaIni, E_COLONNA.LetturaFin, E_COLONNA.LetturaAgg, E_COLONNA.Spesa}
                If Not IsNumeric(gridContVettori(ray, col).Text) Then
                    MsgBox("Le letture e la spesa devono essere numeriche", MsgBoxStyle.Information, "Attenzione")
                    gridContVettori.CurrentCell.MoveTo(ray, col)
                    Return False
                End If
            Next
        Next
        Return True
    End Function
    Public Sub SetFocus()
        gridContVettori.Focus()
    End Sub
    ''' <summary>
    ''' The default of -1 recomputes every row; any other value recomputes only that row.
    ''' Consumption is final minus initial plus additional: readings of 800, 1500 and 0 give 700.
    ''' </summary>
    Public Sub Calcola(Optional ByVal riga As Integer = -1)
        On Error Resume Next
        Dim lIni As Double
        Dim lFin As Double
        Dim lAgg As Double
        Dim qct As Double
        Dim rayIni, rayFin As Integer
        Dim nSpesa As Double
        If riga = -1 Then
            rayIni = 1
            rayFin = gridContVettori.RowCount
        Else
            rayIni = riga
            rayFin = riga
        End If
        ' Reasserts the grid shape. The last row to process was already taken from the previous
        ' RowCount.
        gridContVettori.ColCount = 10
        gridContVettori.RowCount = Stagione.VettoriEnergetici.Count
        For ray = rayIni To rayFin
            lIni = CDbl(gridContVettori(ray, E_COLONNA.LetturaIni).Text)
            lFin = CDbl(gridContVettori(ray, E_COLONNA.LetturaFin).Text)
            lAgg = CDbl(gridContVettori(ray, E_COLONNA.LetturaAgg).Text)
            qct = lFin - lIni + lAgg
            gridContVettori(ray, E_COLONNA.Consumo).CellValue = qct
            ' Spending is converted implicitly from the cell text.
            nSpesa = gridContVettori(ray, E_COLONNA.Spesa).Text
            ' Unit cost = spending / consumption. For example, 1400 / 700 = 2. With no spending
            ' or no consumption the cost is 0. The qct variable is reused to hold the cost.
            If Not nSpesa = 0 AndAlso Not qct = 0 Then
                qct = nSpesa / qct
            Else
                qct = 0
            End If
            gridContVettori(ray, E_COLONNA.Costo).CellValue = qct
        Next
    End Sub
    ''' <summary>
    ''' Row index minus 1 is the carrier's list index, matching the row = index + 1 layout used by
    ''' Mostra.
    ''' </summary>
    Private Sub SelezionaGeneratore()
        On Error Resume Next
        Dim rayVettore As Integer
        rayVettore = gridContVettori.CurrentCell.RowIndex - 1
        Vettore = Stagione.VettoriEnergetici(rayVettore)
    End Sub
    ''' <summary>
    ''' Needs a selected carrier. It first calls Registra to write the grid values into the season,
    ''' then opens the editor on Vettore. On OK the grid is redrawn with Mostra, which also clears
    ''' pModificato.
    ''' </summary>
    Private Sub ModificaGeneratore()
        On Error Resume Next
        If Vettore Is Nothing Then
            MsgBox("Seleziona un combustibile", MsgBoxStyle.Information, "Attnzione")
        Else
            Registra()
            Using frmStagione As New frmStagione
                frmStagione.Come = frmStagione.E_COMe.Vettore
                frmStagione.Oggetto = Vettore
                If frmStagione.ShowDialog = DialogResult.OK Then
                    Mostra()
                End If
            End Using
        End If
    End Sub

End Class
End Namespace
