' Wires the dispersion form's events. Showing the form starts a background count of dispersions
' and rebuilds the table when that count is zero. Toolbar buttons show or hide grid columns, two
' find boxes search the two grids, and the abaco tab regroups, filters and sorts totals. The
' shared flag pEsci lets batch changes to many check buttons skip the per-button rebuild, so the
' work runs once at the end; it starts True and is cleared in the Shown handler. The project tree
' on the collapsible left panel is loaded on first opening and moves the dispersion grid to the
' selected building and unit.
Imports System.Math
Imports System.IO
Imports System.Data.SqlServerCe
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Grid
Imports TERMOLOG.Strumenti.CostantiColori
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra

Partial Public Class frmDispersioni
    Inherits LogicalForm

    ''' <summary>
    ''' Path of the table-options file, always placed in the temporary folder.
    ''' </summary>
    Private nfOpz As String = Path.Combine(Archivi.ClGlobal.folderTemp, "opzioni_tabella_dispersioni.txt")
    Private bordino As New Pen(Color.Silver)
    ''' <summary>
    ''' While True, the CheckedChanged handlers skip their rebuild or redraw work; it starts True so
    ''' that nothing rebuilds before the form is first shown.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' The sum and count maps share the same shapes: the per-structure maps are flat, and the
    ''' building, unit, zone and room maps nest one dictionary per string key.
    ''' </summary>
    Private sommaPerStruttura As New Dictionary(Of String, Double)
    Private sommaPerEdificio As New Dictionary(Of String, Dictionary(Of String, Double))
    Private sommaPerUI As New Dictionary(Of String, Dictionary(Of String, Double))
    Private sommaPerZona As New Dictionary(Of String, Dictionary(Of String, Double))
    Private sommaPerLocale As New Dictionary(Of String, Dictionary(Of String, Double))
    Private numeroPerStruttura As New Dictionary(Of String, Integer)
    Private numeroPerEdificio As New Dictionary(Of String, Dictionary(Of String, Integer))
    Private numeroPerUI As New Dictionary(Of String, Dictionary(Of String, Integer))
    Private numeroPerZona As New Dictionary(Of String, Dictionary(Of String, Integer))
    Private numeroPerLocale As New Dictionary(Of String, Dictionary(Of String, Integer))
    ''' <summary>
    ''' Sort order for the abaco grid, starting ascending by name; only header clicks in
    ''' grigliaAbaco_CellClick change it.
    ''' </summary>
    Private pOrdine As ESORT = ESORT.nomeasc

#Region "Eventi"
#End Region

#Region "Proprietà della form"
    Public Property Modificato As Boolean
    Public Property ctrDispe As ctrDispersioni
#End Region

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

#Region "ed Event"
    Private Sub frmDispersioni_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including the Escape key handled below.
        SalvaOpzioni()
    End Sub

    Private Sub frmDispersioni_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        TabellaDispersioni_ResizeColonne(Me.gridDispersioni)

    End Sub

    Private Sub frmDispersioni_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        On Error Resume Next

        ' Clearing the flag here enables the checkbox handlers before the first data load.
        pEsci = False

        Me.Mostra()
        Me.TableLayoutPanel1.Visible = True

        ' The count runs off the UI thread; RunWorkerCompleted then finishes the setup.
        Me.BackgroundWorker1.RunWorkerAsync()

    End Sub

    Private Sub frmDispersioni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub txtFind_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtFind.ButtonCustomClick
        On Error Resume Next

        If True Then
            txtFind.Text = ""
            ' Clearing the text raises TextChanged, which resets pProssimo, so the simulated Enter
            ' runs a fresh search with empty text.
            txtFind_KeyDown(Me, New KeyEventArgs(Keys.Enter))
        End If
    End Sub

    Private Sub txtFind_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The first Enter after any text change passes False; every later Enter passes True
            ' until the text changes again.
            Me.Cerca(Me.pProssimo, Me.gridDispersioni, Me.txtFind.Text.ToLower)
            Me.pProssimo = True
        End If
    End Sub

    Private Sub txtFind_TextChanged(sender As Object, e As EventArgs) Handles txtFind.TextChanged
        Me.pProssimo = False
    End Sub
    Private Sub txtFindAbaco_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFindAbaco.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Same first/next logic as the dispersion find box, with its own flag and the abaco
            ' grid.
            Me.Cerca(Me.pProssimoAbaco, Me.grigliaAbaco, Me.txtFindAbaco.Text.ToLower)
            Me.pProssimoAbaco = True
        End If
    End Sub

    Private Sub txtFindAbaco_TextChanged(sender As Object, e As EventArgs) Handles txtFindAbaco.TextChanged

        Me.pProssimoAbaco = False
    End Sub

    Private Sub btnDispFiltro_Compatta_Click(sender As Object, e As EventArgs) _
    Handles btnDispFiltro_Completa.Click, btnDispFiltro_Compatta.Click

        On Error Resume Next

        ' One handler serves both buttons: Completa checks all eight column buttons, while
        ' Compatta unchecks them.
        Dim pMostraTutto As Boolean = (sender Is btnDispFiltro_Completa)

        ' Each Checked change below fires btnDispFiltro_Tipologia_CheckedChanged, which still
        ' hides or shows its column but skips borders and resizing while pEsci is True.
        pEsci = True

        gridDispersioni.BeginUpdate()

        btnDispFiltro_Codice.Checked = pMostraTutto

        btnDispFiltro_ALorda.Checked = pMostraTutto

        btnDispFiltro_Detrai.Checked = pMostraTutto

        btnDispFiltro_Orientamento.Checked = pMostraTutto

        btnDispFiltro_e.Checked = pMostraTutto

        btnDispFiltro_Note.Checked = pMostraTutto

        btnDispFiltro_Tipologia.Checked = pMostraTutto

        btnDispFiltro_Gruppo.Checked = pMostraTutto


        gridDispersioni.EndUpdate()

        pEsci = False

        ' A single column resize replaces the eight the per-button handler would otherwise have
        ' done.
        TabellaDispersioni_ResizeColonne(Me.gridDispersioni)
    End Sub
    Private Sub btnDispFiltro_Tipologia_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
     Handles btnDispFiltro_Tipologia.CheckedChanged, btnDispFiltro_e.CheckedChanged, btnDispFiltro_Gruppo.CheckedChanged _
      , btnDispFiltro_Note.CheckedChanged, btnDispFiltro_Orientamento.CheckedChanged _
      , btnDispFiltro_Codice.CheckedChanged, btnDispFiltro_ALorda.CheckedChanged, btnDispFiltro_Detrai.CheckedChanged

        On Error Resume Next

        Dim pBB As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)

        ' The button's Tag holds the grid column index it controls, so a button whose Tag is 5,
        ' when unchecked, sets HideCols(5) to True.
        Dim pTagItem As Integer = CInt(pBB.Tag)

        gridDispersioni.HideCols(pTagItem) = Not pBB.Checked

        ' During a batch change only the column visibility is applied; the caller resizes once
        ' afterwards.
        If pEsci = True Then Exit Sub

        SistemaBordi()

        TabellaDispersioni_ResizeColonne(Me.gridDispersioni)
    End Sub

    Private Sub btnEsporta_Click(sender As Object, e As EventArgs) Handles btnEsporta.Click
        ' ctrDispe has to be assigned before this click, since this handler has no error trap.
        Me.ctrDispe.Griglia_Esporta(Me.gridDispersioni)
    End Sub

#End Region

#Region "Griglia Filtro Abaco"

    Private Sub btnFiltro_Zone_Click(sender As Object, e As EventArgs) Handles btnFiltro_Zone.Click

        ' The four grouping buttons act as a radio group: each sets the caption, checks only
        ' itself and redisplays without rebuilding the dictionaries.
        btnSuperFiltro.Text = "Raggruppa per Zone"
        btnFiltro_Zone.Checked = True
        btnFiltro_Edificio.Checked = False
        btnFiltro_UI.Checked = False
        btnFiltro_Locali.Checked = False

        Abaco_MostraValori()

    End Sub

    Private Sub btnFiltro_Edificio_Click(sender As Object, e As EventArgs) Handles btnFiltro_Edificio.Click
        btnSuperFiltro.Text = "Raggruppa per Edificio"
        btnFiltro_Zone.Checked = False
        btnFiltro_Edificio.Checked = True
        btnFiltro_UI.Checked = False
        btnFiltro_Locali.Checked = False

        Abaco_MostraValori()
    End Sub

    Private Sub btnFiltro_UI_Click(sender As Object, e As EventArgs) Handles btnFiltro_UI.Click
        btnSuperFiltro.Text = "Raggruppa per Unità"
        btnFiltro_Zone.Checked = False
        btnFiltro_Edificio.Checked = False
        btnFiltro_UI.Checked = True
        btnFiltro_Locali.Checked = False

        Abaco_MostraValori()
    End Sub

    Private Sub btnFiltro_Locali_Click(sender As Object, e As EventArgs) Handles btnFiltro_Locali.Click
        btnSuperFiltro.Text = "Raggruppa per Locali"
        btnFiltro_Zone.Checked = False
        btnFiltro_Edificio.Checked = False
        btnFiltro_UI.Checked = False
        btnFiltro_Locali.Checked = True

        Abaco_MostraValori()
    End Sub

    Private Sub btnOrienta_N_CheckedChanged(sender As Object, e As EventArgs) Handles btnOrienta_NW.CheckedChanged, btnOrienta_Nullo.CheckedChanged, btnOrienta_SW.CheckedChanged, btnOrienta_SE.CheckedChanged, btnOrienta_S.CheckedChanged, btnOrienta_NE.CheckedChanged, btnOrienta_N.CheckedChanged, btnOrienta_E.CheckedChanged, btnOrienta_W.CheckedChanged

        ' Skipped while btnOrienta_Tutto_Click sets the eight compass buttons; otherwise each
        ' change rebuilds the dictionaries and redisplays.
        If pEsci = True Then Exit Sub

        Abaco_CostruisciDizionari()
        Abaco_MostraValori()
    End Sub

    Private Sub PanelMain_Paint(sender As Object, e As PaintEventArgs) Handles PanelMain.Paint
        e.Graphics.DrawRectangle(Me.bordino, 0, 0, Me.PanelMain.Width - 1, Me.PanelMain.Height - 1)
    End Sub

    Private Sub grigliaAbaco_CellClick(sender As Object, e As GridCellClickEventArgs) Handles grigliaAbaco.CellClick

        On Error Resume Next
        ' Only header clicks (row 0) sort. Column 1 toggles name order and column 3 toggles value
        ' order: from nomeasc, clicking column 3 gives valoreasc, and clicking it again gives
        ' valoredesc. Column 2 does nothing, and any other header column redisplays with the order
        ' unchanged.
        If e.RowIndex = 0 Then
            If e.ColIndex = 1 Then
                If Me.pOrdine = ESORT.nomeasc Then
                    Me.pOrdine = ESORT.nomedesc
                Else
                    Me.pOrdine = ESORT.nomeasc
                End If
            ElseIf e.ColIndex = 3 Then
                If Me.pOrdine = ESORT.valoreasc Then
                    Me.pOrdine = ESORT.valoredesc
                Else
                    Me.pOrdine = ESORT.valoreasc
                End If
            ElseIf e.ColIndex = 2 Then
                ' Leaving here avoids redisplaying for the column that has no sort.
                Exit Sub
            End If
            Abaco_MostraValori()
        End If

    End Sub

    Private Sub btnStrutture_Tutti_Click(sender As Object, e As EventArgs) Handles btnStrutture_Tutti.Click

        pEsci = True

        ' The loop starts at 1, leaving SubItems(0) unchanged, and pEsci stops each check from
        ' rebuilding on its own.
        For i As Integer = 1 To btnStrutture.SubItems.Count - 1
            CType(btnStrutture.SubItems(i), DevComponents.DotNetBar.ButtonItem).Checked = True
        Next

        pEsci = False

        ' One rebuild and redisplay after all structures are checked.
        Abaco_CostruisciDizionari()
        Abaco_MostraValori()

    End Sub
    Private Sub PanelTAB1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelTAB1.Paint, PanelTAB2.Paint
        On Error Resume Next
        Dim pTAB As Panel = sender
        ' The Tag string decides the tab colour; the click handlers set it and invalidate both
        ' panels so this paint runs again.
        If pTAB.Tag = "ON" Then
            pTAB.BackColor = VERDE_CHIARO
        Else
            pTAB.BackColor = Color.White
        End If
    End Sub

    Private Sub PanelTAB1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelTAB1.Click
        On Error Resume Next
        PanelTAB1.Tag = "ON"
        PanelTAB2.Tag = "OFF"

        ' Brings the dispersion grid panel in front of the abaco panel.
        Me.PanelGriglia.BringToFront()

        Me.PanelTAB1.Invalidate()
        Me.PanelTAB2.Invalidate()
    End Sub

    Private Sub PanelTAB2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelTAB2.Click
        On Error Resume Next
        PanelTAB1.Tag = "OFF"
        PanelTAB2.Tag = "ON"

        PanelAbaco.BringToFront()
        PanelAbaco.Visible = True

        Me.PanelTAB1.Invalidate()
        Me.PanelTAB2.Invalidate()

        ' Switching to the abaco tab refreshes its contents every time it is selected.
        Abaco_Aggiorna()

    End Sub

    Private Sub btnOrienta_Tutto_Click(sender As Object, e As EventArgs) Handles btnOrienta_Tutto.Click

        ' Reverse selezione
        Dim pSeleziona As Boolean

        ' The Tag alternates the action: with Tag A this click selects all and sets Tag B; any
        ' other Tag deselects all and sets Tag A.
        If btnOrienta_Tutto.Tag = "A" Then
            pSeleziona = True
            btnOrienta_Tutto.Tag = "B"
        Else
            pSeleziona = False
            btnOrienta_Tutto.Tag = "A"
        End If

        ' The eight compass buttons change with the rebuild suppressed.
        pEsci = True

        btnOrienta_N.Checked = pSeleziona
        btnOrienta_S.Checked = pSeleziona
        btnOrienta_E.Checked = pSeleziona
        btnOrienta_W.Checked = pSeleziona
        btnOrienta_NE.Checked = pSeleziona
        btnOrienta_NW.Checked = pSeleziona
        btnOrienta_SE.Checked = pSeleziona
        btnOrienta_SW.Checked = pSeleziona

        pEsci = False

        ' Nullo is set after pEsci is cleared, so its change is the one that reaches the rebuild
        ' in btnOrienta_N_CheckedChanged.
        btnOrienta_Nullo.Checked = pSeleziona

    End Sub

    Private Sub btnGruppo_Tutto_Click(sender As Object, e As EventArgs) Handles btnGruppo_Tutto.Click

        ' Reverse selezione
        Dim pSeleziona As Boolean

        ' Same A/B toggle as btnOrienta_Tutto_Click.
        If btnGruppo_Tutto.Tag = "A" Then
            pSeleziona = True
            btnGruppo_Tutto.Tag = "B"
        Else
            pSeleziona = False
            btnGruppo_Tutto.Tag = "A"
        End If

        pEsci = True

        ' Starts at 1, leaving SubItems(0) unchanged.
        For i As Integer = 1 To btnGruppo.SubItems.Count - 1
            CType(btnGruppo.SubItems(i), DevComponents.DotNetBar.ButtonItem).Checked = pSeleziona
        Next

        pEsci = False

        ' Rebuilt explicitly once here, since pEsci suppressed each subitem's own handling.
        Abaco_CostruisciDizionari()
        Abaco_MostraValori()

    End Sub


#End Region

#Region "Slider Abaco e Dispersioni"

    Private Sub SplitContainerFiltro_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainerFiltro.SplitterMoved

        On Error Resume Next

        ' Moving the splitter changes the grid's width, so the columns are refitted.
        TabellaDispersioni_ResizeColonne(Me.gridDispersioni)

        SplitContainerFiltro.Refresh()

    End Sub

#Region "Bottoni Filtro Progetto"

    Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles btnComprimiTutto.Click
        AdvTreeProgetto.CollapseAll()
    End Sub

    Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezione.Click
        If AdvTreeProgetto.SelectedNode Is Nothing Then Exit Sub
        If AdvTreeProgetto.SelectedNode.Expanded = False Then
            AdvTreeProgetto.SelectedNode.ExpandAll()
            AdvTreeProgetto.SelectedNode.EnsureVisible()
        Else
            AdvTreeProgetto.SelectedNode.CollapseAll()
            AdvTreeProgetto.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles btnEspandiTutto.Click
        AdvTreeProgetto.ExpandAll()
    End Sub

#End Region

    Private Sub btnApriChiudi_Click(sender As Object, e As EventArgs) Handles btnApriChiudi.Click
        SplitContainerFiltro.Panel1Collapsed = Not SplitContainerFiltro.Panel1Collapsed

        ' The tree is filled lazily, on the first opening when it has no nodes yet.
        If AdvTreeProgetto.Nodes.Count = 0 Then
            CaricaGriglia()
        End If


        TabellaDispersioni_ResizeColonne(gridDispersioni)

        SplitContainerFiltro.Refresh()

    End Sub

    Private Sub AdvTreeProgetto_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTreeProgetto.AfterNodeSelect
        Dim pEdifCodice As Integer
        Dim pUICodice As Integer

        On Error Resume Next

        Dim pSottoNodo As DevComponents.AdvTree.Node

        ' The first two characters of the node name give its level. Building and unit codes are
        ' read from the Tag of that node or its first descendants: EE goes two and three levels
        ' down, UI one and two, ZO uses the node itself and its first child, and LO uses its
        ' parent and itself.
        Select Case e.Node.Name.Substring(0, 2)

            Case "EE"
                ' Nodo Edificio o Oggetto
                pSottoNodo = e.Node.Nodes(0)
                pSottoNodo = pSottoNodo.Nodes(0)

                pEdifCodice = pSottoNodo.Tag

                pSottoNodo = pSottoNodo.Nodes(0)
                pUICodice = pSottoNodo.Tag

            Case "UI"
                ' Nodo Unità
                pSottoNodo = e.Node.Nodes(0)
                pEdifCodice = pSottoNodo.Tag

                pSottoNodo = pSottoNodo.Nodes(0)
                pUICodice = pSottoNodo.Tag

            Case "ZO"
                ' Nodo Zona
                pSottoNodo = e.Node
                pEdifCodice = pSottoNodo.Tag

                pSottoNodo = pSottoNodo.Nodes(0)
                pUICodice = pSottoNodo.Tag

            Case "LO"
                ' Nodo Locale
                pSottoNodo = e.Node.Parent
                pEdifCodice = pSottoNodo.Tag

                pUICodice = CInt(e.Node.Tag)

        End Select

        ' For an unknown prefix, or when a needed child is missing (the error is skipped), a code
        ' keeps 0 or the value already read before the jump.
        Griglia_GoTo(pEdifCodice, pUICodice)

    End Sub

#End Region

#Region "Costruisci griglia"
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs on the worker thread and only stores the count; the UI work happens in
        ' RunWorkerCompleted.
        Me.numDispersioni = clCollezioneDispersioni_11300.NumDispTot(Archivi.ClGlobal.folderTemp, True, True)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' A zero count triggers the full save-and-show; otherwise the existing table is kept.
        If Me.numDispersioni = 0 Then
            SalvaEMostraDispersioni()
        End If

        TabellaDispersioni_ResizeColonne(gridDispersioni)

        ' The waiting panel is hidden whatever the count.
        PanelAttesa.Visible = False

    End Sub

    Private Sub btnAggiorna_Click(sender As Object, e As EventArgs) Handles btnAggiorna.Click

        On Error Resume Next

        Dim pScelta As MsgBoxResult = MsgBox(My.Resources.Aggiorno_i_dati & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione)

        ' Only an explicit Yes recomputes the dispersions.
        If pScelta = MsgBoxResult.No Then Exit Sub

        SalvaEMostraDispersioni()

    End Sub

#End Region

#Region "Editing della griglia"

    Private Sub grigliaDispersioni_KeyDown(sender As Object, e As KeyEventArgs) Handles gridDispersioni.KeyDown
        On Error Resume Next
        ' Marking every key as handled stops the grid from acting on keystrokes.
        e.Handled = True
    End Sub

    Private Sub gridDispersioni_Click(sender As Object, e As EventArgs) Handles gridDispersioni.Click

        On Error Resume Next

        Dim pRw As Integer = gridDispersioni.CurrentCell.RowIndex
        Dim pCl As Integer = gridDispersioni.CurrentCell.ColIndex

        ' Column 23 of the row holds the structure code; an empty code means the row has no
        ' structure to show.
        Dim pCodice As String = gridDispersioni(pRw, 23).Text

        If pCodice = "" Then Exit Sub

        ' Only clicks in columns 0 to 2 raise the event, so clicking a value cell does nothing.
        If pCl > 2 Then Exit Sub

        RaiseEvent MostraStruttura(pCodice, New EventArgs())
    End Sub

#End Region


End Class
