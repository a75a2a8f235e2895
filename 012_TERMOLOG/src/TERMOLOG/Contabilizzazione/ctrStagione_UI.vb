' Shows and edits one apartment's heat-meter and heat-cost-allocator readings for a season in two
' Syncfusion grids, and writes them back to the apartment. Callers set Appartamento and Stagione
' and then call New_Load, which runs Mostra to fill the grids from the model and mark the data as
' unchanged. Edits, pastes and custom key handling keep each row's consumption up to date through
' Calcola. Registra validates with Controlla and copies the grid text back into the apartment's
' readings. The shared import routines update every matching apartment or radiator in the season
' from a dialog, and the link handlers then redisplay through Mostra.
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports RensaTra.HelperUserControl.HelperTextBox
Imports TERMOLOG.Strumenti
Imports RensaTra.Controlli
Imports Syncfusion.XlsIO

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' User control for one apartment in one season, with a heat/water/cooling meter grid and a
''' per-radiator allocator grid.
''' </summary>
Public Class ctrStagione_UI

    ''' <summary>
    ''' Set by grid edits and pastes, and cleared by Mostra and Registra; Modificato ORs it with the
    ''' listener's own change flag.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' Watches the child controls registered in the constructor; suspended while code fills the
    ''' controls so that programmatic changes are not counted as user edits.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    Private pAppartamento As Archivi.Contabilizzazione.Appartamento
    Private pStagione As Archivi.Contabilizzazione.Stagione

    ''' <summary>
    ''' True when the listener or the grid handlers saw a change since the last Mostra or Registra;
    ''' False while no listener exists.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then Return False

            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

    ''' <summary>
    ''' Apartment whose readings are shown and saved; Mostra does nothing while it is Nothing.
    ''' </summary>
    Public Property Appartamento As Archivi.Contabilizzazione.Appartamento
        Get
            Return pAppartamento
        End Get
        Set(value As Archivi.Contabilizzazione.Appartamento)
            pAppartamento = value
        End Set
    End Property

    ''' <summary>
    ''' Season that supplies the general settings read by Mostra, Registra and
    ''' SetMetodoRipartizione; those methods expect it to be set whenever Appartamento is.
    ''' </summary>
    Public Property Stagione As Archivi.Contabilizzazione.Stagione
        Get
            Return pStagione
        End Get
        Set(value As Archivi.Contabilizzazione.Stagione)
            pStagione = value
        End Set
    End Property

    ''' <summary>
    ''' Column numbers of gridContatore, which has three fixed rows for services H, W and C. The
    ''' paste handler repeats the reading columns 2 to 4 as literals.
    ''' </summary>
    Private Enum E_COLONNA
        Servizio = 1
        LetturaIni = 2
        LetturaFin = 3
        LetturaAgg = 4
        Consumo = 5
        Codice = 6
    End Enum

    ''' <summary>
    ''' Column numbers of gridUR, one row per radiator. The paste handler repeats the reading
    ''' columns 3 to 5 as literals.
    ''' </summary>
    Private Enum E_COLONNA_RIP
        Ambiente = 1
        Elemento = 2
        LetturaIni = 3
        LetturaFin = 4
        LetturaAgg = 5
        Unita = 6
        Codice = 7
    End Enum

    ''' <summary>
    ''' InitializeComponent must run first so the child controls exist when the listener registers
    ''' them, and initForm then needs the listener to suspend it during setup.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        dataListener = New RensaTra.Controlli.DataChangeListener()
        dataListener.RegistraControllo(Me)
        initForm()
    End Sub

    ''' <summary>
    ''' Only the three reading columns take pasted text; a paste anywhere else is cancelled, and an
    ''' accepted one marks the control as modified.
    ''' </summary>
    Private Sub gridUR_PasteCellText(sender As Object, e As GridPasteCellTextEventArgs) Handles gridUR.PasteCellText
        If e.ColIndex <> 3 And e.ColIndex <> 4 And e.ColIndex <> 5 Then e.Cancel = True Else pModificato = True
    End Sub

    ''' <summary>
    ''' Same rule for the meter grid, whose reading columns are 2 to 4.
    ''' </summary>
    Private Sub gridContatore_PasteCellText(sender As Object, e As GridPasteCellTextEventArgs) Handles gridContatore.PasteCellText
        If e.ColIndex <> 2 And e.ColIndex <> 3 And e.ColIndex <> 4 Then e.Cancel = True Else pModificato = True
    End Sub

    ''' <summary>
    ''' Only the reading columns can hold the current cell. A click on Ambiente goes to LetturaIni
    ''' of that row, or of the next row if the clicked cell is not clickable. Other columns, when the
    ''' move goes across or carries no options, send the cell to LetturaIni of a following row,
    ''' wrapping to row 1 after the last row; otherwise the cell stays on its row at LetturaAgg.
    ''' </summary>
    Private Sub gridUR_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles gridUR.CurrentCellActivating
        ' Any error in the redirection is skipped, so the cell keeps whatever row and column were
        ' set before it.
        On Error Resume Next

        Select Case e.ColIndex
            Case E_COLONNA_RIP.Ambiente
                ' A non-clickable Ambiente cell sends the activation one row down before the
                ' column is moved to the initial reading.
                If gridUR(e.RowIndex, e.ColIndex).Clickable = False Then e.RowIndex += 1
                e.ColIndex = E_COLONNA_RIP.LetturaIni
                Exit Sub
            Case E_COLONNA_RIP.LetturaIni To E_COLONNA_RIP.LetturaAgg
                Exit Sub
        End Select

        If (e.Options And GridSetCurrentCellOptions.MoveAcross) = GridSetCurrentCellOptions.MoveAcross OrElse e.Options = GridSetCurrentCellOptions.None Then
            If e.RowIndex = gridUR.RowCount Then
                e.RowIndex = 1
            Else
                ' Rows filled by Mostra carry the radiator GUID in the Ambiente Tag; when the next
                ' row's Tag is blank the move skips that row and lands two rows down.
                If gridUR(e.RowIndex + 1, E_COLONNA_RIP.Ambiente).Tag <> "" Then
                    e.RowIndex += 1
                Else
                    e.RowIndex += 2
                End If
            End If
            e.ColIndex = E_COLONNA_RIP.LetturaIni
        Else
            e.ColIndex = E_COLONNA_RIP.LetturaAgg
        End If
    End Sub

    ''' <summary>
    ''' From a non-reading column, when the move goes across or carries no options, the cell moves
    ''' one row down to LetturaIni, or to row 1 when it is already on the last row; otherwise it
    ''' stays on its row at LetturaAgg.
    ''' </summary>
    Private Sub gridContatore_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles gridContatore.CurrentCellActivating
        On Error Resume Next

        Select Case e.ColIndex
            Case E_COLONNA.Servizio
                ' Reads the sender grid instead of gridContatore by name, but it is the same
                ' control because this handler is wired only to gridContatore.
                If CType(sender, GridControl).Item(e.RowIndex, e.ColIndex).Clickable = False Then e.RowIndex += 1
                e.ColIndex = E_COLONNA.LetturaIni
                Exit Sub
            Case E_COLONNA.LetturaIni To E_COLONNA.LetturaAgg
                Exit Sub
        End Select

        If (e.Options And GridSetCurrentCellOptions.MoveAcross) = GridSetCurrentCellOptions.MoveAcross OrElse e.Options = GridSetCurrentCellOptions.None Then
            ' On the last row, index 3 with the fixed layout, the move wraps to row 1.
            If e.RowIndex = sender.rowcount Then
                e.RowIndex = 1
            Else
                e.RowIndex += 1
            End If
            e.ColIndex = E_COLONNA.LetturaIni
        Else
            e.ColIndex = E_COLONNA.LetturaAgg
        End If
    End Sub

    ''' <summary>
    ''' Recomputes only the edited row, so the Consumo cell is refreshed as soon as the user leaves
    ''' a reading cell.
    ''' </summary>
    Private Sub gridContatore_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridContatore.CurrentCellEditingComplete
        Calcola(gridContatore, gridContatore.CurrentCell.RowIndex)
        pModificato = True
    End Sub

    Private Sub gridContatore_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridContatore.CurrentCellKeyPress
        ' Both '.' and ',' are treated as a decimal separator key; a key that already matches
        ' Programma.Sep_Dec passes through unchanged.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Programma.Sep_Dec)) Then
                ' The typed key is suppressed and the configured separator is appended at the end
                ' of the editing text, not at the caret, and the caret is then placed at the end.
                e.Handled = True

                Dim renderer As GridTextBoxCellRenderer = sender.CurrentCell.Renderer
                renderer.ControlText = renderer.ControlText & Programma.Sep_Dec
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the Unita cell of the edited radiator row and marks the control as modified.
    ''' </summary>
    Private Sub gridUR_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridUR.CurrentCellEditingComplete
        Calcola(gridUR, gridUR.CurrentCell.RowIndex)
        pModificato = True
    End Sub

    ''' <summary>
    ''' Same separator handling as the meter grid: a '.' or ',' that is not the configured separator
    ''' becomes that separator appended to the text.
    ''' </summary>
    Private Sub gridUR_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridUR.CurrentCellKeyPress
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True

                Dim renderer As GridTextBoxCellRenderer = sender.CurrentCell.Renderer
                renderer.ControlText = renderer.ControlText & Programma.Sep_Dec
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Import writes into the season model, and Mostra then rewrites both grids from the model, so
    ''' readings typed but not yet saved with Registra are replaced.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ImportaRipartitori(Stagione)
        Mostra()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Opens the service menu just below the link; the menu items pick which meter code to
        ' match during import.
        ContextMenuStrip1.Show(LinkLabel2, 0, LinkLabel2.Height)
    End Sub

    Private Sub ServizioHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServizioHToolStripMenuItem.Click
        ' Arguments are in the order H, C, W, so only Servizio H codes are matched here.
        ImportaContatori(Stagione, True, False, False)
        Mostra()
    End Sub

    Private Sub ServizioWToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServizioWToolStripMenuItem.Click
        ' Third flag is W in ImportaContatori's parameter order, so this imports domestic hot
        ' water meter readings only.
        ImportaContatori(Stagione, False, False, True)
        Mostra()
    End Sub

    Private Sub ServizioCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServizioCToolStripMenuItem.Click
        ' Second flag is C, so this imports only the Servizio C meters.
        ImportaContatori(Stagione, False, True, False)
        Mostra()
    End Sub

#Region "Init/Load/Save/ecc..."

    ''' <summary>
    ''' Called only from the constructor; sets up columns, headers, styles and widths for both grids
    ''' while the listener is suspended, then turns the listener back on.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        dataListener.SospendiListener()
        Me.BackColor = Color.White
        PanelInfo.BackgroundImage = Global.TERMOLOG.My.Resources.Resources.info_pdf_16

        RibbonControl.initExpandable(ExpandablePanelContatori, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelInv, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelRipartitori, True, False, True)

        ' gridContatore gets six columns and three fixed rows, one per service, that Mostra and
        ' Registra address by the numbers 1, 2 and 3.
        Griglia.initGriglia(gridContatore, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.GrigliaDefaultAlignRight(gridContatore)
        With gridContatore
            .ColCount = 6
            .Properties.RowHeaders = False

            .Item(0, E_COLONNA.Servizio).Text = "Servizio"
            .ColStyles(E_COLONNA.Servizio).CellTipText = "Servizio servito"

            .Item(0, E_COLONNA.LetturaIni).Text = "Lett. iniziale"
            .ColStyles(E_COLONNA.LetturaIni).CellTipText = "Lettura iniziale del contatore"

            .Item(0, E_COLONNA.LetturaFin).Text = "Lett. finale"
            .ColStyles(E_COLONNA.LetturaFin).CellTipText = "Lettura finale del contatore"

            .Item(0, E_COLONNA.LetturaAgg).Text = "Lett. agg."
            .ColStyles(E_COLONNA.LetturaAgg).CellTipText = "Lettura aggiuntiva di correzione"

            .Item(0, E_COLONNA.Consumo).Text = "Consumo"
            .ColStyles(E_COLONNA.Consumo).CellTipText = "Consumo totale"

            .Item(0, E_COLONNA.Codice).Text = "Codice"
            .ColStyles(E_COLONNA.Codice).CellTipText = "Codice del contatore"

            .ColStyles(E_COLONNA.Servizio).HorizontalAlignment = GridHorizontalAlignment.Left
            .ColStyles(E_COLONNA.Codice).HorizontalAlignment = GridHorizontalAlignment.Center

            ' Servizio, Consumo and Codice are static, so only the three reading columns accept
            ' typing.
            .ColStyles(E_COLONNA.Servizio).CellType = GridCellTypeName.Static
            .ColStyles(E_COLONNA.Consumo).CellType = GridCellTypeName.Static
            .ColStyles(E_COLONNA.Consumo).BackColor = Color.WhiteSmoke
            .ColStyles(E_COLONNA.Codice).CellType = GridCellTypeName.Static

            .ColWidths(E_COLONNA.Servizio) = 60
            .ColWidths(E_COLONNA.LetturaIni) = 80
            .ColWidths(E_COLONNA.LetturaFin) = 80
            .ColWidths(E_COLONNA.LetturaAgg) = 80
            .ColWidths(E_COLONNA.Consumo) = 80
            .ColWidths(E_COLONNA.Codice) = 80

            .Width = 460

            .RowCount = 3
            ' Loops from 0 to RowCount so the header row also gets the left border on column 1.
            For ln As Integer = 0 To .RowCount
                .Item(ln, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
            Next
        End With

        ' gridUR starts with no rows; Mostra adds one row per radiator.
        Griglia.initGriglia(gridUR, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.GrigliaDefaultAlignRight(gridUR)
        With gridUR
            .ColCount = 7
            .Properties.RowHeaders = False

            .Item(0, E_COLONNA_RIP.Ambiente).Text = "Ambiente"
            .ColStyles(E_COLONNA_RIP.Ambiente).CellTipText = "Ambiente"

            .Item(0, E_COLONNA_RIP.Elemento).Text = "El. scald."
            .ColStyles(E_COLONNA_RIP.Elemento).CellTipText = "Elemento scaldante"

            .Item(0, E_COLONNA_RIP.LetturaIni).Text = "Lett. iniziale"
            .ColStyles(E_COLONNA_RIP.LetturaIni).CellTipText = "Lettura iniziale del contatore"

            .Item(0, E_COLONNA_RIP.LetturaFin).Text = "Lett. finale"
            .ColStyles(E_COLONNA_RIP.LetturaFin).CellTipText = "Lettura finale del contatore"

            .Item(0, E_COLONNA_RIP.LetturaAgg).Text = "Lett. agg."
            .ColStyles(E_COLONNA_RIP.LetturaAgg).CellTipText = "Lettura aggiuntiva di correzione"

            .Item(0, E_COLONNA_RIP.Unita).Text = "Unità r."
            .ColStyles(E_COLONNA_RIP.Unita).CellTipText = "Unità di ripartizione"

            .Item(0, E_COLONNA_RIP.Codice).Text = "N°ripartitore"
            .ColStyles(E_COLONNA_RIP.Codice).CellTipText = "Codice del ripartitore"

            .ColStyles(E_COLONNA_RIP.Ambiente).HorizontalAlignment = GridHorizontalAlignment.Left
            .ColStyles(E_COLONNA_RIP.Elemento).HorizontalAlignment = GridHorizontalAlignment.Center
            .ColStyles(E_COLONNA_RIP.Codice).HorizontalAlignment = GridHorizontalAlignment.Center

            ' Unita is static and only Calcola writes it, as end minus start plus the additional
            ' reading.
            .ColStyles(E_COLONNA_RIP.Ambiente).CellType = GridCellTypeName.Static
            .ColStyles(E_COLONNA_RIP.Elemento).CellType = GridCellTypeName.Static
            .ColStyles(E_COLONNA_RIP.Unita).CellType = GridCellTypeName.Static
            .ColStyles(E_COLONNA_RIP.Unita).BackColor = Color.WhiteSmoke
            .ColStyles(E_COLONNA_RIP.Codice).CellType = GridCellTypeName.Static

            .ColWidths(E_COLONNA_RIP.Ambiente) = 60
            .ColWidths(E_COLONNA_RIP.Elemento) = 80
            .ColWidths(E_COLONNA_RIP.LetturaIni) = 80
            .ColWidths(E_COLONNA_RIP.LetturaFin) = 80
            .ColWidths(E_COLONNA_RIP.LetturaAgg) = 80
            .ColWidths(E_COLONNA_RIP.Unita) = 80
            .ColWidths(E_COLONNA_RIP.Codice) = 80

            .Width = 540

            .RowCount = 0
            .Item(0, E_COLONNA_RIP.Ambiente).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        End With

        gridUR.DefaultRowHeight = 20
        gridUR.EnterKeyBehavior = GridDirectionType.Down
        ' At the last cell, Tab moves focus to the next control on the form instead of wrapping
        ' inside the grid.
        gridUR.Model.Options.WrapCellBehavior = GridWrapCellBehavior.NextControlInForm
        gridUR.ListBoxSelectionMode = SelectionMode.None

        gridContatore.DefaultRowHeight = 20
        gridContatore.EnterKeyBehavior = GridDirectionType.Down
        gridContatore.Model.Options.WrapCellBehavior = GridWrapCellBehavior.NextControlInForm
        gridContatore.ListBoxSelectionMode = SelectionMode.None

        If Appartamento IsNot Nothing Then Appartamento.CostruisciDizionarioCorpiScaldanti()
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Public entry point that redisplays the current Appartamento; call it after setting
    ''' Appartamento and Stagione.
    ''' </summary>
    Public Sub New_Load()
        Mostra()
    End Sub

    ''' <summary>
    ''' Rebuilds both grids from the apartment and season, sets panel visibility and the apartment
    ''' type label, then resets change tracking so that freshly loaded data counts as unchanged.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        If Appartamento Is Nothing Then Exit Sub

        Dim visibleRipartitori As Boolean

        dataListener.SospendiListener()

        ' The involuntary-share panel appears only when UNI 10200 allocation is off and the
        ' season's involuntary-share criterion is above 1; SetMetodoRipartizione then sets the
        ' textbox for that criterion.
        If Stagione.DatiGenerali.RipartizioneUNI10200 = False AndAlso Stagione.DatiGenerali.RipartizioneQuotaInvolontaria > 1 Then

            ExpandablePanelInv.Visible = True

            SetMetodoRipartizione()

            Me.txtRipartizione.Value = Me.Appartamento.QuotaRipartizioneInvolontaria

        Else
            ExpandablePanelInv.Visible = False

        End If

        ' These passes recompute from whatever the cells hold at this point; the meter cells are
        ' then overwritten with the stored values, Qct included, and gridUR is cleared and
        ' refilled.
        Me.Calcola(gridUR, -1)
        Me.Calcola(gridContatore, -1)

        gridContatore.Item(1, E_COLONNA.Servizio).Text = "Servizio H"
        gridContatore.Item(1, E_COLONNA.LetturaIni).Text = Me.Appartamento.LetturaContatoreH.L1.ToString("N2")
        gridContatore.Item(1, E_COLONNA.LetturaFin).Text = Me.Appartamento.LetturaContatoreH.L2.ToString("N2")
        gridContatore.Item(1, E_COLONNA.LetturaAgg).Text = Me.Appartamento.LetturaContatoreH.L2N.ToString("N2")
        gridContatore.Item(1, E_COLONNA.Consumo).Text = Me.Appartamento.LetturaContatoreH.Qct.ToString("N2")
        gridContatore.Item(1, E_COLONNA.Codice).Text = Me.Appartamento.CodiceContatore_H

        gridContatore.Item(2, E_COLONNA.Servizio).Text = "Servizio W"
        gridContatore.Item(2, E_COLONNA.LetturaIni).Text = Me.Appartamento.LetturaContatoreW.L1.ToString("N2")
        gridContatore.Item(2, E_COLONNA.LetturaFin).Text = Me.Appartamento.LetturaContatoreW.L2.ToString("N2")
        gridContatore.Item(2, E_COLONNA.LetturaAgg).Text = Me.Appartamento.LetturaContatoreW.L2N.ToString("N2")
        gridContatore.Item(2, E_COLONNA.Consumo).Text = Me.Appartamento.LetturaContatoreW.Qct.ToString("N2")
        gridContatore.Item(2, E_COLONNA.Codice).Text = Me.Appartamento.CodiceContatore_W

        gridContatore.Item(3, E_COLONNA.Servizio).Text = "Servizio C"
        gridContatore.Item(3, E_COLONNA.LetturaIni).Text = Me.Appartamento.LetturaContatoreC.L1.ToString("N2")
        gridContatore.Item(3, E_COLONNA.LetturaFin).Text = Me.Appartamento.LetturaContatoreC.L2.ToString("N2")
        gridContatore.Item(3, E_COLONNA.LetturaAgg).Text = Me.Appartamento.LetturaContatoreC.L2N.ToString("N2")
        gridContatore.Item(3, E_COLONNA.Consumo).Text = Me.Appartamento.LetturaContatoreC.Qct.ToString("N2")
        gridContatore.Item(3, E_COLONNA.Codice).Text = Me.Appartamento.CodiceContatore_C

        ' A service row is hidden when the service is off for the season or the apartment is not
        ' metered by a heat meter for it; row W also stays visible for PERCENTUALE.
        gridContatore.HideRows(1) = Not Me.Stagione.DatiGenerali.ServizioH Or Not (Me.Appartamento.TipoContabilizzazioneH = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE)
        gridContatore.HideRows(2) = Not Me.Stagione.DatiGenerali.ServizioW Or Not (Me.Appartamento.TipoContabilizzazioneW = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_CALORE Or Me.Appartamento.TipoContabilizzazioneW = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_W.PERCENTUALE)
        gridContatore.HideRows(3) = Not Me.Stagione.DatiGenerali.ServizioC Or Not (Me.Appartamento.TipoContabilizzazioneC = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE)

        gridContatore.Refresh()

        ' The meter panel is shown when at least one of the three rows is visible.
        Me.ExpandablePanelContatori.Visible = Not (gridContatore.HideRows(1) AndAlso gridContatore.HideRows(2)) OrElse Not gridContatore.HideRows(3)

        ' Cleared before refilling, so reloading never leaves rows from a previous apartment.
        gridUR.RowCount = 0

        ' Apartments with only an involuntary share, or with no climate control, show no allocator
        ' rows.
        visibleRipartitori = Not (Appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.INVOLONTARIA Or Appartamento.Tipo = Archivi.Contabilizzazione.Appartamento.E_TIPO.NON_CLIMATIZZATA)

        If visibleRipartitori Then
            If Appartamento.TipoContabilizzazioneH = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then
                ' km counts radiators across all rooms in enumeration order; Registra walks the
                ' same order, so row k must stay the k-th radiator.
                Dim km As Integer = 0
                For Each A As Archivi.Contabilizzazione.Ambiente In Appartamento.Ambienti
                    For Each R As Archivi.Contabilizzazione.Radiatore In A.Radiatori

                        km += 1

                        ' The grid is grown one row at a time so that row km exists before its
                        ' cells are written.
                        gridUR.RowCount = km
                        gridUR.Item(km, E_COLONNA_RIP.Ambiente).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)

                        ' The radiator GUID in the Tag marks this as a data row for the activation
                        ' handler's skip check.
                        gridUR.Item(km, E_COLONNA_RIP.Ambiente).Tag = R.GUID

                        gridUR.Item(km, E_COLONNA_RIP.Ambiente).Text = " • " & A.Nome
                        gridUR.Item(km, E_COLONNA_RIP.Elemento).Text = R.Codice

                        gridUR.Item(km, E_COLONNA_RIP.LetturaIni).Text = R.LetturaRipartitori.L1.ToString("N2")
                        gridUR.Item(km, E_COLONNA_RIP.LetturaFin).Text = R.LetturaRipartitori.L2.ToString("N2")
                        gridUR.Item(km, E_COLONNA_RIP.LetturaAgg).Text = R.LetturaRipartitori.L2N.ToString("N2")
                        gridUR.Item(km, E_COLONNA_RIP.Unita).Text = R.LetturaRipartitori.Qct.ToString("N2")
                        gridUR.Item(km, E_COLONNA_RIP.Codice).Text = R.Ripartitore.Codice

                        gridContatore.Item(km, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
                    Next
                Next

                gridUR.Refresh()

            End If

        End If

        ' Height fits the header plus one 20-pixel row per radiator plus 10; with a 20-pixel
        ' header and 4 radiators this gives 20 + 80 + 10 = 110.
        gridUR.Height = gridUR.RowHeights(0) + gridUR.DefaultRowHeight * gridUR.RowCount + 10

        ' The allocator panel needs all three: a climate-controlled type, heating enabled for the
        ' season, and allocator-based heating accounting.
        ExpandablePanelRipartitori.Visible = visibleRipartitori AndAlso Stagione.DatiGenerali.ServizioH AndAlso Appartamento.TipoContabilizzazioneH = Archivi.Contabilizzazione.Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI

        Griglia.SettaHGriglia(gridUR, False, -1)
        Griglia.SettaHGriglia(gridContatore, False, -1)

        Griglia.SettaLGriglia(gridContatore, 1, True, 800, 0)
        Griglia.SettaLGriglia(gridUR, 1, True, 800, 0)

        ' Overrides the Down behaviour set in initForm, so once data is shown Enter no longer
        ' moves the current cell.
        gridContatore.EnterKeyBehavior = GridDirectionType.None
        gridUR.EnterKeyBehavior = GridDirectionType.None

        ' PanelNon is reset here and shown again only for types that need no data entry.
        PanelNon.Visible = False

        Select Case Appartamento.Tipo
            Case Archivi.Contabilizzazione.Appartamento.E_TIPO.ABITATO
                lblTipo.Text = "Unità abitata"

            Case Archivi.Contabilizzazione.Appartamento.E_TIPO.AFFITTATO
                lblTipo.Text = "Unità in affitto"

            Case Archivi.Contabilizzazione.Appartamento.E_TIPO.INVOLONTARIA
                lblTipo.Text = "Unità con quota solo involontaria: non è richiesto inserimento dati"
                PanelNon.Visible = True

            Case Archivi.Contabilizzazione.Appartamento.E_TIPO.NON_CLIMATIZZATA
                lblTipo.Text = "Unità non climatizzata: non è richiesto inserimento dati"
                PanelNon.Visible = True

            Case Archivi.Contabilizzazione.Appartamento.E_TIPO.PUBBLICO
                lblTipo.Text = "Unità ad uso comune"

            Case Archivi.Contabilizzazione.Appartamento.E_TIPO.SFITTO
                lblTipo.Text = "Unità sfitta"
                PanelNon.Visible = True

        End Select

        ' The listener is reactivated and then reset, so filling the controls does not make
        ' Modificato true.
        dataListener.AttivaListener()
        dataListener.ResetListener()
        pModificato = False
    End Sub

    ''' <summary>
    ''' Returns False without touching the apartment when Controlla rejects the input; otherwise
    ''' copies grid values into the model and clears change tracking. A failing conversion skips
    ''' just that statement and the method goes on.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        If Not Controlla() Then Return False

        If Stagione.DatiGenerali.RipartizioneUNI10200 = False AndAlso Stagione.DatiGenerali.RipartizioneQuotaInvolontaria > 1 Then Me.Appartamento.QuotaRipartizioneInvolontaria = CDbl(txtRipartizione.Value)

        ' Recomputes every row first, so the Consumo and Unita cells read below match the current
        ' readings.
        Me.Calcola(gridUR)
        Me.Calcola(gridContatore)

        ' Fresh reading objects replace the old ones; all three rows are written back, hidden ones
        ' included, from whatever text they hold.
        Appartamento.LetturaContatoreH = New Archivi.Contabilizzazione.LetturaContatoreCalore()
        Appartamento.LetturaContatoreW = New Archivi.Contabilizzazione.LetturaContatoreCalore()
        Appartamento.LetturaContatoreC = New Archivi.Contabilizzazione.LetturaContatoreCalore()

        Appartamento.LetturaContatoreH.L1 = CDbl(gridContatore.Item(1, E_COLONNA.LetturaIni).Text)
        Appartamento.LetturaContatoreH.L2 = CDbl(gridContatore.Item(1, E_COLONNA.LetturaFin).Text)
        Appartamento.LetturaContatoreH.L2N = CDbl(gridContatore.Item(1, E_COLONNA.LetturaAgg).Text)
        Appartamento.LetturaContatoreH.Qct = CDbl(gridContatore.Item(1, E_COLONNA.Consumo).Text)

        Appartamento.LetturaContatoreW.L1 = CDbl(gridContatore.Item(2, E_COLONNA.LetturaIni).Text)
        Appartamento.LetturaContatoreW.L2 = CDbl(gridContatore.Item(2, E_COLONNA.LetturaFin).Text)
        Appartamento.LetturaContatoreW.L2N = CDbl(gridContatore.Item(2, E_COLONNA.LetturaAgg).Text)
        Appartamento.LetturaContatoreW.Qct = CDbl(gridContatore.Item(2, E_COLONNA.Consumo).Text)

        Appartamento.LetturaContatoreC.L1 = CDbl(gridContatore.Item(3, E_COLONNA.LetturaIni).Text)
        Appartamento.LetturaContatoreC.L2 = CDbl(gridContatore.Item(3, E_COLONNA.LetturaFin).Text)
        Appartamento.LetturaContatoreC.L2N = CDbl(gridContatore.Item(3, E_COLONNA.LetturaAgg).Text)
        Appartamento.LetturaContatoreC.Qct = CDbl(gridContatore.Item(3, E_COLONNA.Consumo).Text)

        ' Allocator readings are not rebuilt from this collection; the loop below updates each
        ' radiator's own reading object in place.
        Appartamento.LettureRipartitori.Clear()

        Dim k As Integer

        For Each A As Archivi.Contabilizzazione.Ambiente In Appartamento.Ambienti
            For Each R As Archivi.Contabilizzazione.Radiatore In A.Radiatori
                ' Row k is paired with the k-th radiator by the same nested enumeration order that
                ' Mostra used to fill the grid.
                k += 1

                ' A non-numeric cell leaves that radiator value as it was.
                If IsNumeric(gridUR.Item(k, E_COLONNA_RIP.LetturaIni).Text) Then
                    R.LetturaRipartitori.L1 = CDbl(gridUR.Item(k, E_COLONNA_RIP.LetturaIni).Text)
                End If
                If IsNumeric(gridUR.Item(k, E_COLONNA_RIP.LetturaFin).Text) Then
                    R.LetturaRipartitori.L2 = CDbl(gridUR.Item(k, E_COLONNA_RIP.LetturaFin).Text)
                End If
                If IsNumeric(gridUR.Item(k, E_COLONNA_RIP.LetturaAgg).Text) Then
                    R.LetturaRipartitori.L2N = CDbl(gridUR.Item(k, E_COLONNA_RIP.LetturaAgg).Text)
                End If

                If IsNumeric(gridUR.Item(k, E_COLONNA_RIP.Unita).Text) Then
                    ' Qct is computed from the radiator values just updated, not from the cell
                    ' text; for L1 100, L2 150 and L2N 5 it becomes 150 - 100 + 5 = 55.
                    R.LetturaRipartitori.Qct = R.LetturaRipartitori.L2 - R.LetturaRipartitori.L1 + R.LetturaRipartitori.L2N
                End If
            Next
        Next

        dataListener.ResetListener()
        pModificato = False

        Return True
    End Function

    ''' <summary>
    ''' Validation before saving: the involuntary-share value must be above zero when its panel is
    ''' visible, and every meter reading cell must be numeric.
    ''' </summary>
    Private Function Controlla()
        On Error Resume Next

        If PanelRipartizione.Visible Then
            If CDbl(txtRipartizione.Value) <= 0 Then
                MsgBox("Il valore di " & lblRipartizione.Text.ToLower & " non può essere nullo.", MsgBoxStyle.Information, "TERMOLOG")
                txtRipartizione.Focus()
                Return False
            End If
        End If

        ' Checks all three meter rows, hidden ones included, so hidden rows still need numeric
        ' text.
        For riga As Integer = 1 To 3
            For col As Integer = E_COLONNA.LetturaIni To E_COLONNA.LetturaAgg
                If Not IsNumeric(gridContatore.Item(riga, col).Text) Then
                    MsgBox("Le letture dei contatori devono essere numeriche.", MsgBoxStyle.Information, "TERMOLOG")
                    Return False
                End If
            Next
        Next

        Return True
    End Function

    ''' <summary>
    ''' Writes each row's consumption as end minus start plus the additional reading. riga = -1, the
    ''' default, means every row from 1 to RowCount, and any other value means that row only.
    ''' Non-numeric cells count as 0.
    ''' </summary>
    Public Sub Calcola(ByVal dove As GridControl, Optional ByVal riga As Integer = -1)
        On Error Resume Next

        Dim letturaIni As Double
        Dim letturaFin As Double
        Dim letturaAgg As Double
        Dim consumo As Double

        Dim r_ini As Integer
        Dim r_fin As Integer

        If riga = -1 Then
            r_ini = 1
            r_fin = dove.RowCount
        Else
            r_ini = riga
            r_fin = riga
        End If

        ' The grid is recognised by reference: gridContatore writes to Consumo, and any other grid
        ' is treated as gridUR and writes to Unita.
        If dove Is gridContatore Then
            For k As Integer = r_ini To r_fin
                letturaIni = 0
                letturaFin = 0
                letturaAgg = 0
                If IsNumeric(dove(k, E_COLONNA.LetturaIni).Text) Then letturaIni = CDbl(dove(k, E_COLONNA.LetturaIni).Text)
                If IsNumeric(dove(k, E_COLONNA.LetturaFin).Text) Then letturaFin = CDbl(dove(k, E_COLONNA.LetturaFin).Text)
                If IsNumeric(dove(k, E_COLONNA.LetturaAgg).Text) Then letturaAgg = CDbl(dove(k, E_COLONNA.LetturaAgg).Text)

                ' For start 100, end 180 and additional 2, consumption is 180 - 100 + 2 = 82,
                ' shown with two decimals in the current culture's format.
                consumo = letturaFin - letturaIni + letturaAgg
                dove(k, E_COLONNA.Consumo).Text = consumo.ToString("N2")
            Next
        Else
            For k As Integer = r_ini To r_fin
                letturaIni = 0
                letturaFin = 0
                letturaAgg = 0
                If IsNumeric(dove(k, E_COLONNA_RIP.LetturaIni).Text) Then letturaIni = CDbl(dove(k, E_COLONNA_RIP.LetturaIni).Text)
                If IsNumeric(dove(k, E_COLONNA_RIP.LetturaFin).Text) Then letturaFin = CDbl(dove(k, E_COLONNA_RIP.LetturaFin).Text)
                If IsNumeric(dove(k, E_COLONNA_RIP.LetturaAgg).Text) Then letturaAgg = CDbl(dove(k, E_COLONNA_RIP.LetturaAgg).Text)

                consumo = letturaFin - letturaIni + letturaAgg
                dove(k, E_COLONNA_RIP.Unita).Text = consumo.ToString("N2")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it works on a whole season without an instance. Each imported allocator code
    ''' updates the first radiator in the season whose allocator code matches, and codes with no
    ''' match are ignored.
    ''' </summary>
    Public Shared Sub ImportaRipartitori(laStagione As Archivi.Contabilizzazione.Stagione)
        On Error Resume Next

        Dim trovato As Boolean

        Using frm As New frmImportaRipartitoriContatori(True)
            frm.Owner = formPrincipale
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' frm.Ripartitori is keyed by allocator code; each key gets its own search with
                ' trovato reset.
                For Each r As KeyValuePair(Of String, Archivi.Contabilizzazione.LetturaContatoreCalore) In frm.Ripartitori

                    trovato = False

                    For Each Ed As Archivi.Contabilizzazione.Edificio In laStagione.Edifici
                        For Each Ap As Archivi.Contabilizzazione.Appartamento In Ed.Appartamenti
                            For Each Am As Archivi.Contabilizzazione.Ambiente In Ap.Ambienti
                                For Each Ri As Archivi.Contabilizzazione.Radiatore In Am.Radiatori
                                    If Ri.Ripartitore.Codice = r.Key Then
                                        Ri.LetturaRipartitori.L1 = r.Value.L1
                                        Ri.LetturaRipartitori.L2 = r.Value.L2
                                        ' The additional reading L2N is not changed, and Qct
                                        ' ignores it: for L1 10 and L2 35, Qct becomes 25.
                                        Ri.LetturaRipartitori.Qct = r.Value.L2 - r.Value.L1

                                        trovato = True
                                        Exit For
                                    End If
                                Next
                                ' The exits climb out of room, apartment and building loops, so
                                ' only the first match is updated and the next imported code
                                ' starts a new search.
                                If trovato Then Exit For
                            Next
                            If trovato Then Exit For
                        Next
                        If trovato Then Exit For
                    Next
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Same lookup as ImportaRipartitori but matching apartment meter codes; note the flag order H,
    ''' C, W. The first apartment with a match is updated and the search for that code stops there.
    ''' </summary>
    Public Shared Sub ImportaContatori(laStagione As Archivi.Contabilizzazione.Stagione, servizioH As Boolean, servizioC As Boolean, ServizioW As Boolean)
        On Error Resume Next

        Dim trovato As Boolean

        Using frm As New frmImportaRipartitoriContatori(False)
            frm.Owner = formPrincipale
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                For Each r As KeyValuePair(Of String, Archivi.Contabilizzazione.LetturaContatoreCalore) In frm.Ripartitori


                    trovato = False

                    For Each Ed As Archivi.Contabilizzazione.Edificio In laStagione.Edifici
                        For Each Ap As Archivi.Contabilizzazione.Appartamento In Ed.Appartamenti

                            ' The ElseIf order sets the priority: when one apartment matches on
                            ' more than one enabled service, only H, then W, then C is updated.
                            If (servizioH And Ap.CodiceContatore_H = r.Key) Then
                                Ap.LetturaContatoreH.L1 = r.Value.L1
                                Ap.LetturaContatoreH.L2 = r.Value.L2
                                ' As with allocators, L2N is kept and Qct is plain end minus
                                ' start.
                                Ap.LetturaContatoreH.Qct = r.Value.L2 - r.Value.L1

                                trovato = True
                            ElseIf (ServizioW And Ap.CodiceContatore_W = r.Key) Then
                                Ap.LetturaContatoreW.L1 = r.Value.L1
                                Ap.LetturaContatoreW.L2 = r.Value.L2
                                Ap.LetturaContatoreW.Qct = r.Value.L2 - r.Value.L1

                                trovato = True
                            ElseIf (servizioC And Ap.CodiceContatore_C = r.Key) Then
                                Ap.LetturaContatoreC.L1 = r.Value.L1
                                Ap.LetturaContatoreC.L2 = r.Value.L2
                                Ap.LetturaContatoreC.Qct = r.Value.L2 - r.Value.L1

                                trovato = True
                            End If

                            If trovato Then Exit For
                        Next
                        If trovato Then Exit For
                    Next
                Next
            End If
        End Using
    End Sub
#End Region

#Region "Routines"
    ''' <summary>
    ''' Sets the label, the unit and the numeric textbox for the season's involuntary-share
    ''' criterion; a criterion with no Case leaves the unit label and textbox as they were.
    ''' </summary>
    Private Sub SetMetodoRipartizione()
        On Error Resume Next

        ' The label text comes from the enum member's description, and Controlla repeats that text
        ' in lower case in its error message.
        lblRipartizione.Text = GetEnumDescription(Stagione.DatiGenerali.RipartizioneQuotaInvolontaria)

        Select Case Stagione.DatiGenerali.RipartizioneQuotaInvolontaria
            Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.SUPERFICIE
                lblRipartizioneUM.Text = "m²"
                ' Area uses 100000 and the area decimals from Formattazione, volume the volume
                ' decimals, and percentage 100 with one decimal.
                InitNumericTextbox(Me.txtRipartizione, 100000, Formattazione.DecimaliArea, 0)

            Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.VOLUME
                lblRipartizioneUM.Text = "m³"
                InitNumericTextbox(Me.txtRipartizione, 100000, Formattazione.DecimaliVolume, 0)

            Case Archivi.Contabilizzazione.RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.PERCENTUALE
                lblRipartizioneUM.Text = "%"
                InitNumericTextbox(Me.txtRipartizione, 100, 1, 0)

        End Select
    End Sub

#End Region

End Class
End Namespace
