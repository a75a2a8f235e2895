' Edits a season's meter readings for its generators in a Syncfusion grid, one row per generator,
' and writes them back to the season on request. Mostra copies each generator's heat or fuel
' reading, consumption and meter state from Stagione into the grid. Calcola derives consumption
' from the three reading columns. Registra parses the grid back into the same generators, using
' the collection index kept in each row's Generatore cell Tag. Grid events keep selection, paste
' and cell activation on the reading and state columns, recalculate after edits and set
' pModificato; Stagione must be assigned before New_Load, which fills the grid.
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Contabilizzazione
Public Class ctrStagione_Generatori

    ''' <summary>
    ''' Raised with the season's GUID only after Registra has written the rows back without a
    ''' conversion error.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)

    ''' <summary>
    ''' Grid column indices start at 1 because column 0 is the header column hidden in initForm. The
    ''' order matters: SelectionChanging blocks the contiguous ranges Generatore..UM and
    ''' Consumo..FuoriUso, leaving only the three reading columns selectable.
    ''' </summary>
    Private Enum E_COLONNA
        Generatore = 1
        Servizio = 2
        Contatore = 3
        UM = 4
        LetturaIni = 5
        LetturaFin = 6
        LetturaAgg = 7
        Consumo = 8
        FuoriUso = 9
    End Enum

    ''' <summary>
    ''' Set by key presses, pastes into reading cells and confirmed state changes; cleared when
    ''' Mostra reloads and when Registra succeeds.
    ''' </summary>
    Dim pModificato As Boolean
    ''' <summary>
    ''' A state's position in this list is the value stored as StatoContatore and kept in the state
    ''' cell's Tag, so the order filled in initForm must not change. Index 0 is the only state that
    ''' keeps the readings when chosen from the dropdown.
    ''' </summary>
    Dim listaStatiContatore As New System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' Must be set before New_Load, Mostra, Calcola or Registra, all of which read its Generatori
    ''' collection.
    ''' </summary>
    Dim pStagione As Archivi.Contabilizzazione.Stagione
    Public Property Stagione() As Archivi.Contabilizzazione.Stagione
        Get
            Stagione = pStagione
        End Get
        Set(ByVal value As Archivi.Contabilizzazione.Stagione)
            pStagione = value
        End Set
    End Property

    ''' <summary>
    ''' Generator of the current grid row, set by SelezionaGeneratore and edited by
    ''' ModificaGeneratore; Nothing until a row has been selected.
    ''' </summary>
    Public Property Generatore As Archivi.Contabilizzazione.Generatore

    ReadOnly Property Modificato() As Boolean
        Get
            Modificato = pModificato
        End Get
    End Property

    ''' <summary>
    ''' initForm runs after InitializeComponent because it configures the designer-created grid and
    ''' panel.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub

#Region "Gestione griglia"

    ''' <summary>
    ''' Cancelling any range that touches columns Generatore to UM or Consumo to FuoriUso keeps
    ''' selections inside the three reading columns.
    ''' </summary>
    Private Sub gridGeneratori_SelectionChanging(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles gridGeneratori.SelectionChanging
        If (e.Range.IntersectsWith(GridRangeInfo.Cols(E_COLONNA.Generatore, E_COLONNA.UM))) Then
            e.Cancel = True
        End If
        If (e.Range.IntersectsWith(GridRangeInfo.Cols(E_COLONNA.Consumo, E_COLONNA.FuoriUso))) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub gridGeneratori_PasteCellText(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridPasteCellTextEventArgs) Handles gridGeneratori.PasteCellText

        On Error Resume Next

        ' Row 0 is the header and rows past RowCount do not exist, so pasted text landing there is
        ' dropped.
        If (e.RowIndex = 0 Or e.RowIndex > gridGeneratori.RowCount) Then
            e.Cancel = True
        Else
            ' Only the three reading columns accept pasted text; descriptive, consumption and
            ' state cells cancel it.
            If (e.ColIndex = E_COLONNA.LetturaIni Or e.ColIndex = E_COLONNA.LetturaFin Or e.ColIndex = E_COLONNA.LetturaAgg) Then
                ' A paste can span several rows, so all rows are recalculated once the pasted
                ' text is in the cells.
                Me.BeginInvoke(New Action(Of Integer)(AddressOf Calcola), -1)
                pModificato = True
            Else
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Redirects activation away from columns that cannot be edited, so keyboard navigation stays
    ''' on the readings and the state.
    ''' </summary>
    Private Sub gridGeneratori_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridGeneratori.CurrentCellActivating

        On Error Resume Next

        Select Case e.ColIndex
            Case E_COLONNA.Generatore, E_COLONNA.Servizio
                e.ColIndex = E_COLONNA.LetturaIni              ' Se mi sposto nelle colonne delle descrizioni mi porta alla prima colonna disponibile (la lett iniz)

            ' Editable reading columns are left where activation put them.
            Case E_COLONNA.LetturaIni, E_COLONNA.LetturaFin, E_COLONNA.LetturaAgg

            ' The state column keeps activation so its dropdown can open.
            Case E_COLONNA.FuoriUso

            ' Contatore, UM and Consumo reach this branch. With options None or holding the flag
            ' of value 2, Consumo moves forward to the state column and the other two jump to the
            ' next row's initial reading, wrapping from the last row to row 1; any other
            ' activation goes to the adjustment reading. Example: activating UM on row 3 of 3
            ' under those options lands on row 1, LetturaIni.
            Case Else
                If (e.Options And CType(2, GridSetCurrentCellOptions)) = CType(2, GridSetCurrentCellOptions) OrElse e.Options = GridSetCurrentCellOptions.None Then
                    If e.ColIndex = E_COLONNA.Consumo Then
                        e.ColIndex = E_COLONNA.FuoriUso
                    Else
                        If (e.RowIndex = sender.rowcount) Then
                            e.RowIndex = 1
                        Else
                            e.RowIndex += 1
                        End If
                        e.ColIndex = E_COLONNA.LetturaIni
                    End If
                Else
                    e.ColIndex = E_COLONNA.LetturaAgg
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Selects the clicked row's generator first, so ModificaGeneratore edits that one rather than
    ''' the previously selected generator.
    ''' </summary>
    Private Sub gridGeneratori_CellDoubleClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridGeneratori.CellDoubleClick
        SelezionaGeneratore()
        ModificaGeneratore()
    End Sub

    ''' <summary>
    ''' Selection is refreshed on cell moves, clicks and current-cell changes, keeping Generatore in
    ''' step with the highlighted row.
    ''' </summary>
    Private Sub gridGeneratori_CurrentCellMoved(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellMovedEventArgs) Handles gridGeneratori.CurrentCellMoved
        SelezionaGeneratore()
    End Sub

    Private Sub gridGeneratori_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridGeneratori.CellClick
        SelezionaGeneratore()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ModificaGeneratore()
    End Sub

    Private Sub gridGeneratori_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridGeneratori.CurrentCellChanged
        SelezionaGeneratore()
    End Sub

    ''' <summary>
    ''' FuoriUso is the only column given a dropdown, through MettiCombo, so closing a dropdown here
    ''' means a meter state was picked.
    ''' </summary>
    Private Sub gridGeneratori_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles gridGeneratori.CurrentCellCloseDropDown

        On Error Resume Next

        ' Only a confirmed choice is applied; a cancelled dropdown leaves the Tag and the readings
        ' as they were.
        If (e.PopupCloseType = PopupCloseType.Done) Then

            Dim Riga As Integer

            Riga = gridGeneratori.CurrentCell.RowIndex

            Dim NuovoStatoContatore As Integer

            ' The chosen text is mapped back to its list index; text not in the list gives -1.
            NuovoStatoContatore = listaStatiContatore.IndexOf(gridGeneratori.CurrentCell.Renderer.ControlText)

            Dim Consumo As Double
            ' Any state other than the first clears the row's readings. If Consumo does not parse,
            ' for example '-' or empty, the failed CDbl leaves Consumo at 0 under Resume Next, so
            ' no confirmation is asked.
            If (NuovoStatoContatore > 0) Then
                Consumo = CDbl(gridGeneratori.Item(Riga, E_COLONNA.Consumo).Text)
                If (Consumo > 0) Then
                    If (MsgBox("Le letture saranno annullate. Procedo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.No) Then
                        ' On refusal the dropdown text is restored from the Tag, which still holds
                        ' the previous state index, and nothing else changes.
                        gridGeneratori.CurrentCell.Renderer.ControlText = listaStatiContatore.Item(CInt(gridGeneratori.Item(Riga, E_COLONNA.FuoriUso).Tag))
                        Exit Sub
                    End If
                End If
                gridGeneratori.Item(Riga, E_COLONNA.LetturaIni).Text = 0
                gridGeneratori.Item(Riga, E_COLONNA.LetturaFin).Text = 0
                gridGeneratori.Item(Riga, E_COLONNA.LetturaAgg).Text = 0
                gridGeneratori.Item(Riga, E_COLONNA.Consumo).Text = 0
            End If

            ' The Tag, not the cell text, is what Registra saves as StatoContatore.
            gridGeneratori.Item(Riga, E_COLONNA.FuoriUso).Tag = NuovoStatoContatore

            pModificato = True

        End If

    End Sub

    ''' <summary>
    ''' Typing either '.' or ',' always yields the configured decimal separator. Example: with
    ''' Programma.Sep_Dec set to ',', pressing '.' in '12' is suppressed and the text becomes '12,'
    ''' with the caret moved to the end; the separator is appended at the end whatever the caret
    ''' position.
    ''' </summary>
    Private Sub gridGeneratori_CurrentCellKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles gridGeneratori.CurrentCellKeyPress
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                Dim renderer As GridTextBoxCellRenderer = gridGeneratori.CurrentCell.Renderer
                renderer.ControlText &= Programma.Sep_Dec
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If

        ' Any key press counts as a change, even when the text ends up identical.
        pModificato = True

    End Sub

    ''' <summary>
    ''' Only the edited row is recalculated; pastes recalculate all rows instead.
    ''' </summary>
    Private Sub gridGeneratori_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridGeneratori.CurrentCellEditingComplete
        Calcola(gridGeneratori.CurrentCell.RowIndex)
    End Sub

#End Region

    ''' <summary>
    ''' Copies readings from another season chosen in a dialog that excludes the current one, then
    ''' reloads the grid so the imported values show; Using disposes the dialog.
    ''' </summary>
    Private Sub LinkCopia_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCopia.LinkClicked
        On Error Resume Next

        Using frmSelect As New frmSelezionaStagione()
            frmSelect.GUID_Escludere = Stagione.GUID()
            If (frmSelect.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                Stagione.ImportaLetture_Generatori(Globale.ilCondo.Contabilizzazione.Stagioni.Find(frmSelect.GUID_StagioneSelezionata))
                ' New_Load repaints the rows from the season, so grid edits not yet registered are
                ' replaced and pModificato is cleared.
                New_Load()
            End If
        End Using

    End Sub
    ' Inizializza la griglia
    Private Sub initForm()
        On Error Resume Next

        Me.BackColor = Color.White

        ' Inizializza lista stati contatore
        listaStatiContatore.Add("Funzionante")
        listaStatiContatore.Add("Guasto")
        listaStatiContatore.Add("Non installato")

        ' Inizilizza il pannello dell'elenco generatori
        '
        RibbonControl.initExpandable(ExpandablePanelConsumi, True, False, True)

        ' Inizializza la griglia che mette i generatori e relative letture
        '
        Griglia.initGriglia(Me.gridGeneratori, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.GrigliaDefaultAlignRight(Me.gridGeneratori)

        Me.gridGeneratori.RowCount = 0
        ' The column count equals the last enum value, so indices 1 to 9 line up with E_COLONNA;
        ' column 0 is hidden by the next line.
        Me.gridGeneratori.ColCount = E_COLONNA.FuoriUso
        Me.gridGeneratori.Properties.RowHeaders = False

        ' Inserisce intestazione righe e colonne
        '
        Me.gridGeneratori(0, E_COLONNA.Generatore).Text = "Generatore"
        Me.gridGeneratori.ColStyles(E_COLONNA.Generatore).CellTipText = "Nome del generatore"
        Me.gridGeneratori(0, E_COLONNA.Servizio).Text = "Servizio"
        Me.gridGeneratori.ColStyles(E_COLONNA.Servizio).CellTipText = "Servizio servito dal generatore"
        Me.gridGeneratori(0, E_COLONNA.Contatore).Text = "Contatore"
        Me.gridGeneratori.ColStyles(E_COLONNA.Contatore).CellTipText = "Tipologia di contabilizzazione"
        Me.gridGeneratori(0, E_COLONNA.UM).Text = "UM"
        Me.gridGeneratori.ColStyles(E_COLONNA.UM).CellTipText = "Unità di misura"
        Me.gridGeneratori(0, E_COLONNA.LetturaIni).Text = "Lett. iniziale"
        Me.gridGeneratori.ColStyles(E_COLONNA.LetturaIni).CellTipText = "Lettura iniziale del contatore"
        Me.gridGeneratori(0, E_COLONNA.LetturaFin).Text = "Lett. finale"
        Me.gridGeneratori.ColStyles(E_COLONNA.LetturaFin).CellTipText = "Lettura finale del contatore"
        Me.gridGeneratori(0, E_COLONNA.LetturaAgg).Text = "Lett. agg."
        Me.gridGeneratori.ColStyles(E_COLONNA.LetturaAgg).CellTipText = "Lettura aggiuntiva di correzione"
        Me.gridGeneratori(0, E_COLONNA.Consumo).Text = "Consumo"
        Me.gridGeneratori.ColStyles(E_COLONNA.Consumo).CellTipText = "Consumo totale"
        Me.gridGeneratori(0, E_COLONNA.FuoriUso).Text = "Stato"
        Me.gridGeneratori.ColStyles(E_COLONNA.FuoriUso).CellTipText = "Stato del contatore"

        Me.gridGeneratori.ColStyles(E_COLONNA.Generatore).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.gridGeneratori.ColStyles(E_COLONNA.Contatore).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridGeneratori.ColStyles(E_COLONNA.Servizio).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.gridGeneratori.ColStyles(E_COLONNA.UM).HorizontalAlignment = GridHorizontalAlignment.Center

        ' Colonna non modificabile
        '
        gridGeneratori.ColStyles(E_COLONNA.Generatore).CellType = GridCellTypeName.Static
        ' Static cells cannot be edited. FuoriUso is static by default and becomes a combo per row
        ' only through MettiCombo, so rows without a meter keep a plain state cell.
        gridGeneratori.ColStyles(E_COLONNA.Contatore).CellType = GridCellTypeName.Static
        gridGeneratori.ColStyles(E_COLONNA.Servizio).CellType = GridCellTypeName.Static
        gridGeneratori.ColStyles(E_COLONNA.UM).CellType = GridCellTypeName.Static
        gridGeneratori.ColStyles(E_COLONNA.Consumo).CellType = GridCellTypeName.Static
        gridGeneratori.ColStyles(E_COLONNA.FuoriUso).CellType = GridCellTypeName.Static

        ' Setta larghezze colonne
        '
        gridGeneratori.ColWidths(E_COLONNA.Generatore) = 100
        gridGeneratori.ColWidths(E_COLONNA.Servizio) = 60
        gridGeneratori.ColWidths(E_COLONNA.Contatore) = 80
        gridGeneratori.ColWidths(E_COLONNA.UM) = 40
        gridGeneratori.ColWidths(E_COLONNA.LetturaIni) = 80
        gridGeneratori.ColWidths(E_COLONNA.LetturaFin) = 80
        gridGeneratori.ColWidths(E_COLONNA.LetturaAgg) = 80
        gridGeneratori.ColWidths(E_COLONNA.Consumo) = 80
        gridGeneratori.ColWidths(E_COLONNA.FuoriUso) = 110

        gridGeneratori.DefaultRowHeight = 20
        ' Mostra assigns a different EnterKeyBehavior value after loading, so this setting only
        ' holds until the first load.
        gridGeneratori.EnterKeyBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        gridGeneratori.Model.Options.WrapCellBehavior = CType(2, GridWrapCellBehavior)
        gridGeneratori.ListBoxSelectionMode = Windows.Forms.SelectionMode.None

    End Sub

    ''' <summary>
    ''' Entry point called once Stagione is set; the copy link is shown only when another season
    ''' exists to copy from.
    ''' </summary>
    Public Sub New_Load()
        LinkCopia.Visible = Globale.ilCondo.Contabilizzazione.Stagioni.Count > 1
        Mostra()
    End Sub

    ''' <summary>
    ''' Makes row i's state cell an exclusive dropdown over listaStatiContatore, so only listed
    ''' states can be chosen; Mostra calls it only for rows with a heat or fuel meter.
    ''' </summary>
    Private Sub MettiCombo(ByVal i As Integer)
        On Error Resume Next
        gridGeneratori.Item(i, E_COLONNA.FuoriUso).CellType = GridCellTypeName.ComboBox
        gridGeneratori.Item(i, E_COLONNA.FuoriUso).ExclusiveChoiceList = True
        gridGeneratori.Item(i, E_COLONNA.FuoriUso).DropDownStyle = GridDropDownStyle.Exclusive
        gridGeneratori.Item(i, E_COLONNA.FuoriUso).ChoiceList = listaStatiContatore
        gridGeneratori.Item(i, E_COLONNA.FuoriUso).HorizontalAlignment = GridHorizontalAlignment.Left
    End Sub

    ''' <summary>
    ''' Rebuilds every row from Stagione.Generatori. Grid row r holds the generator at index r-1,
    ''' and that index is also stored in the Generatore cell's Tag for Registra.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        Dim r As Integer = 1
        Dim i As Integer
        Dim totalColWidth As Single

        Me.gridGeneratori.RowCount = Me.Stagione.Generatori.Count

        ' letture calore
        '
        For irow As Integer = 0 To Me.Stagione.Generatori.Count - 1
            Me.gridGeneratori.Item(r, E_COLONNA.Generatore).Text = Stagione.Generatori.Item(irow).Nome
            Me.gridGeneratori.Item(r, E_COLONNA.Generatore).Tag = irow
            Me.gridGeneratori.Item(r, E_COLONNA.Servizio).Text = Stagione.Generatori.Item(irow).Servizi
            ' Heat and fuel meters fill the same columns from LetturaCalore or LetturaCombustibile
            ' respectively. L1, L2 and L2N go to the initial, final and adjustment columns and Qct
            ' to Consumo, each formatted with two decimals.
            Select Case Stagione.Generatori.Item(irow).TipoContabilizzazione
                Case Archivi.Contabilizzazione.Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_CALORE_CONSOLARETERMICO
                    Me.gridGeneratori.Item(r, E_COLONNA.UM).Text = "kWh"
                    Me.gridGeneratori.Item(r, E_COLONNA.Contatore).Text = "Calorie"
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaIni).Text = Stagione.Generatori.Item(irow).LetturaCalore.L1.ToString("N2")
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaFin).Text = Stagione.Generatori.Item(irow).LetturaCalore.L2.ToString("N2")
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaAgg).Text = Stagione.Generatori.Item(irow).LetturaCalore.L2N.ToString("N2")
                    Me.gridGeneratori.Item(r, E_COLONNA.Consumo).Text = Stagione.Generatori.Item(irow).LetturaCalore.Qct.ToString("N2")
                    ' The stored state index picks the displayed name and is copied into the Tag,
                    ' which later state changes and Registra use.
                    Me.gridGeneratori.Item(r, E_COLONNA.FuoriUso).Text = listaStatiContatore.Item(Stagione.Generatori.Item(irow).LetturaCalore.StatoContatore)
                    Me.gridGeneratori.Item(r, E_COLONNA.FuoriUso).Tag = Stagione.Generatori.Item(irow).LetturaCalore.StatoContatore
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaIni).CellType = GridCellTypeName.TextBox
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaFin).CellType = GridCellTypeName.TextBox
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaAgg).CellType = GridCellTypeName.TextBox
                    MettiCombo(r)
                Case Archivi.Contabilizzazione.Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_COMBUSTIBILE
                    Me.gridGeneratori.Item(r, E_COLONNA.UM).Text = Stagione.Generatori.Item(irow).Combustibile.GetUM
                    Me.gridGeneratori.Item(r, E_COLONNA.Contatore).Text = "Combustibile"
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaIni).Text = Stagione.Generatori.Item(irow).LetturaCombustibile.L1.ToString("N2")
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaFin).Text = Stagione.Generatori.Item(irow).LetturaCombustibile.L2.ToString("N2")
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaAgg).Text = Stagione.Generatori.Item(irow).LetturaCombustibile.L2N.ToString("N2")
                    Me.gridGeneratori.Item(r, E_COLONNA.Consumo).Text = Stagione.Generatori.Item(irow).LetturaCombustibile.Qct.ToString("N2")
                    Me.gridGeneratori.Item(r, E_COLONNA.FuoriUso).Text = listaStatiContatore.Item(Stagione.Generatori.Item(irow).LetturaCombustibile.StatoContatore)
                    Me.gridGeneratori.Item(r, E_COLONNA.FuoriUso).Tag = Stagione.Generatori.Item(irow).LetturaCombustibile.StatoContatore
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaIni).CellType = GridCellTypeName.TextBox
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaFin).CellType = GridCellTypeName.TextBox
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaAgg).CellType = GridCellTypeName.TextBox
                    MettiCombo(r)
                ' Without a meter, '-' in all three reading columns is the marker Calcola uses to
                ' keep Consumo as '-', and the whole row is made static so nothing can be typed.
                Case Archivi.Contabilizzazione.Generatore.E_TIPO_CONTABILIZZAZIONE.NESSUN_CONTATORE
                    Me.gridGeneratori.Item(r, E_COLONNA.Contatore).Text = "-"
                    Me.gridGeneratori.Item(r, E_COLONNA.UM).Text = "-"
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaIni).Text = "-"
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaFin).Text = "-"
                    Me.gridGeneratori.Item(r, E_COLONNA.LetturaAgg).Text = "-"
                    Me.gridGeneratori.Item(r, E_COLONNA.Consumo).Text = "-"
                    Me.gridGeneratori.Item(r, E_COLONNA.FuoriUso).Text = "-"

                    Me.gridGeneratori.RowStyles(r).CellType = GridCellTypeName.Static
                    Me.gridGeneratori.RowStyles(r).BackColor = Color.WhiteSmoke
            End Select

            Me.gridGeneratori(r, E_COLONNA.Consumo).BackColor = Color.WhiteSmoke

            r += 1

        Next

        ' The grid width is set to the sum of the widths of columns 1 to ColCount plus one.
        For i = 1 To Me.gridGeneratori.ColCount
            totalColWidth = totalColWidth + (Me.gridGeneratori.ColWidths(i))
        Next

        Me.gridGeneratori.Width = totalColWidth + 1

        Me.gridGeneratori.DefaultRowHeight = 20
        Me.gridGeneratori.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.gridGeneratori.Model.Options.WrapCellBehavior = CType(2, GridWrapCellBehavior)
        Me.gridGeneratori.ListBoxSelectionMode = Windows.Forms.SelectionMode.None


        Griglia.SettaHGriglia(Me.gridGeneratori, True)

        ' Consumption is recomputed from the displayed readings, overwriting the Qct values just
        ' loaded.
        Calcola()

        ' Filling the grid is not a user change, so the flag is cleared after all cell writes.
        pModificato = False

    End Sub

    ''' <summary>
    ''' Writes the grid back into the season's generators and returns True, or shows a message and
    ''' returns False when a value fails to convert. Under Resume Next the loop runs through every
    ''' row even after a failed conversion, so values that did convert are already in the season
    ''' when False is returned.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        If Not Controlla() Then Return False

        ' Calcola totali
        Calcola()
        ' Discards any error left from Calcola, so the check after the loop reflects only this
        ' loop's conversions.
        Err.Clear()
        Dim generatori As Integer
        ' Registra dati calore
        For irow As Integer = 1 To Me.gridGeneratori.RowCount
            ' Uses the index stored by Mostra, rather than irow - 1, to find the generator.
            generatori = CInt(Me.gridGeneratori.Item(irow, E_COLONNA.Generatore).Tag)
            Select Case Stagione.Generatori(generatori).TipoContabilizzazione
                Case Archivi.Contabilizzazione.Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_CALORE_CONSOLARETERMICO
                    Stagione.Generatori(generatori).LetturaCalore.L1 = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.LetturaIni).Text)
                    Stagione.Generatori(generatori).LetturaCalore.L2 = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.LetturaFin).Text)
                    Stagione.Generatori(generatori).LetturaCalore.L2N = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.LetturaAgg).Text)
                    Stagione.Generatori(generatori).LetturaCalore.Qct = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.Consumo).Text)
                    Stagione.Generatori(generatori).LetturaCalore.StatoContatore = CInt(Me.gridGeneratori.Item(irow, E_COLONNA.FuoriUso).Tag)
                Case Archivi.Contabilizzazione.Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_COMBUSTIBILE
                    Stagione.Generatori(generatori).LetturaCombustibile.L1 = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.LetturaIni).Text)
                    Stagione.Generatori(generatori).LetturaCombustibile.L2 = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.LetturaFin).Text)
                    Stagione.Generatori(generatori).LetturaCombustibile.L2N = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.LetturaAgg).Text)
                    Stagione.Generatori(generatori).LetturaCombustibile.Qct = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.Consumo).Text)
                    Stagione.Generatori(generatori).LetturaCombustibile.StatoContatore = CInt(Me.gridGeneratori.Item(irow, E_COLONNA.FuoriUso).Tag)
                ' Rows without a meter show '-' in every column and are not written.
                Case Archivi.Contabilizzazione.Generatore.E_TIPO_CONTABILIZZAZIONE.NESSUN_CONTATORE
            End Select
        Next

        ' Example: a final reading typed as 'abc' makes Calcola leave Consumo empty, CDbl fails on
        ' both cells, and the save reports non-numeric readings.
        If Err.Number <> 0 Then
            MsgBox("Le letture dei contatori devono essere numeriche.", MsgBoxStyle.Information, "Attenzione")
            Return False
        End If

        pModificato = False

        ' Listeners are told which season was saved only after the modified flag is cleared.
        RaiseEvent Registrato(Stagione.GUID())

        Return True

    End Function

    ''' <summary>
    ''' Returns True for any grid, so Registra's only rejection comes from the conversion check.
    ''' </summary>
    Private Function Controlla()
        On Error Resume Next
        Return True
    End Function

    Public Sub SetFocus()
        gridGeneratori.Focus()
    End Sub

    ''' <summary>
    ''' Recomputes Consumo as final minus initial plus adjustment for one row, or for every row when
    ''' riga is -1. Example: initial 100, final 250, adjustment 5 gives 155, shown as 155.00 with
    ''' the current culture's separators.
    ''' </summary>
    Public Sub Calcola(Optional ByVal riga As Integer = -1)
        On Error Resume Next

        Dim lett_iniz As Double
        Dim lett_fin As Double
        Dim lett_agg As Double
        Dim consumo As Double
        Dim r_iniziale As Integer
        Dim r_finale As Integer

        ' Row and column counts are reset from the season first, so the loop bounds match
        ' Stagione.Generatori.
        Me.gridGeneratori.ColCount = E_COLONNA.FuoriUso
        Me.gridGeneratori.RowCount = Me.Stagione.Generatori.Count

        If riga = -1 Then
            r_iniziale = 1
            r_finale = Me.gridGeneratori.RowCount
        Else
            r_iniziale = riga
            r_finale = riga
        End If

        For irow As Integer = r_iniziale To r_finale
            ' Rows showing '-' in all three readings are the no-meter rows written by Mostra.
            If (Me.gridGeneratori.Item(irow, E_COLONNA.LetturaIni).Text = "-" AndAlso Me.gridGeneratori.Item(irow, E_COLONNA.LetturaFin).Text = "-" AndAlso Me.gridGeneratori.Item(irow, E_COLONNA.LetturaAgg).Text = "-") Then
                Me.gridGeneratori.Item(irow, E_COLONNA.Consumo).Text = "-"
            Else
                ' Err is cleared per row, so one bad row does not blank the consumption of the
                ' rows after it.
                Err.Clear()
                lett_iniz = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.LetturaIni).Text)
                lett_fin = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.LetturaFin).Text)
                lett_agg = CDbl(Me.gridGeneratori.Item(irow, E_COLONNA.LetturaAgg).Text)

                consumo = lett_fin - lett_iniz + lett_agg

                ' A reading that does not parse leaves Consumo empty rather than a stale number,
                ' which in turn makes Registra fail its conversion.
                If Err.Number <> 0 Then
                    Me.gridGeneratori.Item(irow, E_COLONNA.Consumo).Text = String.Empty
                Else
                    Me.gridGeneratori.Item(irow, E_COLONNA.Consumo).Text = consumo.ToString("N2")
                End If

            End If
        Next

    End Sub

#Region "Gestione Generatore selezionato"

    ''' <summary>
    ''' Maps the current grid row to Stagione.Generatori by position, row r to index r-1, matching
    ''' how Mostra fills the grid.
    ''' </summary>
    Private Sub SelezionaGeneratore()
        On Error Resume Next

        Dim i As Integer

        i = gridGeneratori.CurrentCell.RowIndex - 1

        Generatore = Stagione.Generatori.Item(i)

    End Sub

    ''' <summary>
    ''' Saves the grid first so the generator passed to the dialog carries the current readings. The
    ''' result of Registra is not checked, so the dialog opens even when the save reported
    ''' non-numeric readings.
    ''' </summary>
    Private Sub ModificaGeneratore()
        On Error Resume Next

        If Generatore Is Nothing Then
            MsgBox("Seleziona un generatore", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If

        ' registro per aggiornare il consumo
        Registra()

        Dim frm As New frmStagione()
        frm.Come = frmStagione.E_COMe.Generatore
        frm.Oggetto = Generatore
        ' On OK the grid is rebuilt from the season to show what the dialog changed; the form is
        ' disposed on either outcome.
        If (frm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Mostra()
        End If
        frm.Dispose()

    End Sub
#End Region

End Class
End Namespace
