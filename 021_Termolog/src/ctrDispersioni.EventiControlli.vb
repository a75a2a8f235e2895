' Wires the tree of structures (trvStruR) to the GridDispersioni table. Nodes are copied into the
' table by drag and drop, double-click or the insert button, which route names beginning with "O"
' to DragDrop_Aggetto and all others to DragDrop_gestione. Other handlers flag rows as deductions
' from the structure above, move row groups up and down, preview the selected structure, and
' switch between the editable grid and a second, lazily built grid. Grid columns act as shared
' state: column 2 holds the name, 15 the deduction flag and 16 the structure type, while rigaTab
' gives each row's kind and group bounds. Almost every handler runs under On Error Resume Next, so
' a failing statement is skipped and the handler carries on.
Imports System.Data.SqlServerCe
Imports Syncfusion.Windows.Forms.Tools

Imports Termolog.Archivi.Elementi
Imports Termolog.Strumenti.Programma

Imports Termolog.Strumenti.Dictionary
Imports System.Runtime.InteropServices
Imports RensaTra
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Strumenti
Imports Termolog.Archivi
Imports System.Web.UI
Imports Syncfusion.Windows.Forms

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl


    'Gestione delle GESTIONI DND
#Region "DND in gestione dispersioni"
    ''' <summary>
    ''' Root nodes are ignored. "O" nodes are applied at the grid's current row; other nodes go to
    ''' the first free row. btnInserisciInTabella_Click also calls this with Nothing arguments,
    ''' which are never read.
    ''' </summary>
    Private Sub trvStruR_DoubleClick(sender As Object, e As EventArgs) Handles trvStruR.DoubleClick
        On Error Resume Next
        If trvStruR.SelectedNode Is Nothing Then Exit Sub
        If trvStruR.SelectedNode.Parent Is Nothing Then Exit Sub
        If trvStruR.SelectedNode.Name.StartsWith("O") Then
            DragDrop_Aggetto(trvStruR.SelectedNode, GridDispersioni.CurrentCell.RowIndex)
        Else
            Dim i As Integer = TabellaDispersioni_PrimaRigaDisponibile(GridDispersioni)
            ' The target cell is activated and scrolled into view, and DoEvents lets the grid
            ' process that before DragDrop_gestione fills row i.
            GridDispersioni.CurrentCell.Activate(i, 1)
            GridDispersioni.CurrentCell.SetPositionNoActivate(i, 1)
            GridDispersioni.CurrentCell.ScrollInView(CType(4095, GridScrollCurrentCellReason))
            System.Windows.Forms.Application.DoEvents()
            DragDrop_gestione(trvStruR.SelectedNode, i)
        End If
    End Sub

    Private Sub GridDispersioni_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles GridDispersioni.DragEnter
        ' Any payload is accepted here; the real check that a TreeNode is being carried happens
        ' when GridDispersioni_DragDrop reads the data.
        e.Effect = System.Windows.Forms.DragDropEffects.Copy
    End Sub
    Private Sub GridDispersioni_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles GridDispersioni.DragOver
        On Error Resume Next
        e.Effect = DragDropEffects.Copy
        GridDispersioni.BeginUpdate()
        'Select The Cell from where mouse was down
        Dim RowIndex, ColIndex As Integer
        ' e.X and e.Y are screen coordinates, so the grid's screen rectangle offset is subtracted
        ' to get a client point that PointToRowCol can map to a row.
        Dim r As System.Drawing.Rectangle = GridDispersioni.RectangleToScreen(GridDispersioni.ClientRectangle)
        GridDispersioni.PointToRowCol(New System.Drawing.Point(e.X - r.Left, e.Y - r.Top), RowIndex, ColIndex)
        GridDispersioni.Selections.Clear()
        ' The whole row under the cursor, from column 1 to ColCount, is highlighted and the
        ' current cell moves to its column 0, showing where the drop would land.
        GridDispersioni.Selections.SelectRange(GridRangeInfo.Auto(RowIndex, 1, RowIndex, GridDispersioni.ColCount), True)
        GridDispersioni.CurrentCell.Activate(RowIndex, 0)
        GridDispersioni.CurrentCell.SetPositionNoActivate(RowIndex, 0)
        GridDispersioni.EndUpdate()
        GridDispersioni.Refresh()
    End Sub
#End Region


#Region "DND in organizzazione dispersioni"
    ''' <summary>
    ''' Makes the current row a deduction from the nearest row above whose flag in column 15 is
    ''' False. For example, if rows 3 (flag False, column 9 = 12.00) and 4 (column 7 = 2.00) exist
    ''' and row 4 is selected, the loop stops at 3, 12.00 is not below 2.00, and row 4 becomes a
    ''' deduction of row 3.
    ''' </summary>
    Public Sub butDetrai_Click()
        On Error Resume Next
        If Toolstrip_PossoFunzionare() = False Then Exit Sub
        Dim curr_row As Integer = GridDispersioni.CurrentCell.RowIndex
        Dim rowToDetract As Integer
        If curr_row > 1 Then 'la prima e la seconda riga sono quelle del titolo e devono rimanere sempre esposte
            ' Empty rows and rows that are already deductions are left unchanged.
            If GridDispersioni(curr_row, 2).Text = "" Then Exit Sub
            If Convert.ToBoolean(GridDispersioni(curr_row, 15).CellValue) = True Then Exit Sub
            ' Any rows skipped on the way up are deductions themselves, so they belong to the same
            ' main structure found here.
            For i As Short = curr_row - 1 To 1 Step -1
                If Convert.ToBoolean(GridDispersioni(i, 15).CellValue) = False Then
                    rowToDetract = i
                    Exit For
                End If
            Next
            ' Structures whose column 16 type is FINESTRA or PONTE can never receive deductions.
            If (GridDispersioni(rowToDetract, 16).CellValue = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA) Or
               (GridDispersioni(rowToDetract, 16).CellValue = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE) Then
                MsgBox(My.Resources.Non_è_possibile_detrarre_una_s, MsgBoxStyle.Information, "TERMOLOG")
                Exit Sub
            End If
            ' A row cannot be deducted from a structure whose column 9 area is smaller than the
            ' row's column 7 area.
            If GridDispersioni(rowToDetract, 9).CellValue < GridDispersioni(curr_row, 7).CellValue Then
                MsgBox(My.Resources.Non_è_consentito_l_assegnament & Format(CDbl(GridDispersioni(curr_row, 7).CellValue), "#,##0.00") & My.Resources._m_ad_una_struttura_di_area_in & Format(GridDispersioni(rowToDetract, 9).CellValue, "#,##0.00") & " m²]")
                Exit Sub
            End If
            ' The name is indented with the spazio prefix, and butNonDetrarre_Click strips that
            ' prefix by its length.
            GridDispersioni(curr_row, 2).Text = spazio & GridDispersioni(curr_row, 2).Text
            ' The row directly above is either the main structure or another of its deductions, so
            ' column 5 always comes from the same group.
            GridDispersioni(curr_row, 5).Text = GridDispersioni(curr_row - 1, 5).Text
            GridDispersioni(curr_row, 8).Text = "-"
            GridDispersioni(curr_row, 15).CellValue = True
            ' Areas and deductions are recalculated from the new flags before the toolbar state
            ' and group selection are refreshed.
            TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, curr_row)
            TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(curr_row)
        End If
    End Sub

    ''' <summary>
    ''' Undoes butDetrai_Click for the current row. It only acts on non-empty rows whose column 15
    ''' flag is True.
    ''' </summary>
    Public Sub butNonDetrarre_Click()
        On Error Resume Next
        If Toolstrip_PossoFunzionare() = False Then Exit Sub
        Dim curr_row As Integer = GridDispersioni.CurrentCell.RowIndex
        If curr_row > 1 Then    'la prima e la seconda riga sono quelle del titolo e devono rimanere sempre esposte
            If GridDispersioni(curr_row, 2).Text = "" Then Exit Sub
            If Convert.ToBoolean(GridDispersioni(curr_row, 15).CellValue) = False Then Exit Sub
            ' Removes the leading spazio characters that butDetrai_Click added to the name.
            GridDispersioni(curr_row, 2).Text = GridDispersioni(curr_row, 2).Text.Substring(spazio.Length)
            GridDispersioni(curr_row - 1, 8).Text = "-"
            GridDispersioni(curr_row, 15).CellValue = False
            TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, curr_row)
            TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(curr_row)
        End If
    End Sub

    Private Sub GridDispersioni_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles GridDispersioni.DragDrop
        On Error Resume Next
        If Toolstrip_PossoFunzionare() = False Then Exit Sub
        ' Dropping is refused while the project has zero zones of both kinds counted in gb_numZone
        ' and gb_numZoneNon.
        If progettoCorrente.IstanzaProprieta.gb_numZone = 0 And progettoCorrente.IstanzaProprieta.gb_numZoneNon = 0 Then
            MsgBox(My.Resources.Non_è_possibile_inserire_eleme, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If
        GridDispersioni.BeginUpdate()
        'Select The Cell from where mouse was down
        Dim RowIndex, ColIndex As Integer
        Dim r As System.Drawing.Rectangle = GridDispersioni.RectangleToScreen(GridDispersioni.ClientRectangle)
        GridDispersioni.PointToRowCol(New System.Drawing.Point(e.X - r.Left, e.Y - r.Top), RowIndex, ColIndex)
        ' Only the row matters, so the current cell moves to column 0 of the row under the drop
        ' point.
        GridDispersioni.CurrentCell.Activate(RowIndex, 0)
        GridDispersioni.CurrentCell.SetPositionNoActivate(RowIndex, 0)
        GridDispersioni.EndUpdate()
        ' The dragged node is cloned, so the tree keeps its own node while the copy is passed on
        ' to the insert routines.
        Dim nuovoNodo As TreeNode = CType(CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode).Clone, TreeNode)
        If nuovoNodo.Name.StartsWith("O") Then
            DragDrop_Aggetto(nuovoNodo, RowIndex)
        Else
            DragDrop_gestione(nuovoNodo, RowIndex)
        End If
    End Sub

    Private Sub GridDispersioni_CellClick(sender As Object, e As GridCellClickEventArgs) Handles GridDispersioni.CellClick
        On Error Resume Next
        ' A left click only refreshes the toolbar state. A right click also selects every row
        ' whose column 2 name matches the clicked row.
        TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(GridDispersioni.CurrentCell.RowIndex)
        If e.MouseEventArgs.Button = Windows.Forms.MouseButtons.Right Then
            GridDispersioni.Selections.Clear()
            Dim num_righe As Integer = GridDispersioni.RowCount
            For i = 1 To num_righe
                If GridDispersioni(i, 2).Text = GridDispersioni(GridDispersioni.CurrentCell.RowIndex, 2).Text Then
                    GridDispersioni.Selections.Add(GridRangeInfo.Row(i))
                End If
            Next
        End If
    End Sub

    Private Sub trv_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles trvStruR.ItemDrag
        On Error Resume Next
        ' Dragging starts only for child nodes with a non-empty Tag. Selecting the node first
        ' triggers trvStruR_AfterSelect, which refreshes the preview.
        If DirectCast(e.Item, System.Windows.Forms.TreeNode).Parent Is Nothing Then Exit Sub
        If CType(e.Item, TreeNode).Tag = "" Then Exit Sub
        trvStruR.SelectedNode = e.Item
        trvStruR.Refresh()
        ' The TreeNode itself is the payload, read back in GridDispersioni_DragDrop through the
        ' "System.Windows.Forms.TreeNode" format.
        DoDragDrop(e.Item, DragDropEffects.Copy)
    End Sub

    Private Sub trv_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvStruR.DragEnter
        ' Only TreeNode payloads are accepted; the True argument also allows data that can be
        ' converted to that format.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub trv_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvStruR.DragOver
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
        End If
    End Sub


    ''' <summary>
    ''' Moves the current row's group above the previous group. Example: the previous group is rows
    ''' 5-6 and the current group is rows 7-8, with 7 current. rowsToMove is 1, two empty rows go in
    ''' at 5, and the originals shift to 9-10. Those rows are copied into 5-6 and then rows 9-10 are
    ''' removed. The copy starts from the current row, so the example assumes it is the group's
    ''' first row.
    ''' </summary>
    Public Sub butSu_Click()
        On Error Resume Next
        Dim rowsToMove As Integer
        Dim i As Integer
        Dim j As Integer
        Dim curr_row As Integer = GridDispersioni.CurrentCell.RowIndex
        Dim punto As Integer = CType(IIf(GridDispersioni(curr_row, 16).Text <> "", GridDispersioni(curr_row, 16).CellValue, 0), Integer)
        ' Rows whose column 16 holds any of these three codes never move.
        If (punto = -1500) Or (punto = -1501) Or (punto = -1600) Then
            Exit Sub
        End If
        ' A main structure directly under a zone title is already the first row of its zone and
        ' stays put.
        If (rigaTab(curr_row).tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE) And (rigaTab(GridDispersioni.CurrentCell.RowIndex - 1).tipo = E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA) Then
            Exit Sub
        End If
        If curr_row > 2 Then    'la prima e la seconda riga sono quelle del titolo e devono rimanere sempre esposte
            On Error Resume Next
            If Toolstrip_PossoFunzionare() = False Then Exit Sub
            GridDispersioni.BeginUpdate()
            'Preleva i numeri di righe
            rowsToMove = rigaTab(curr_row).gruppo.rigaEnd - rigaTab(curr_row).gruppo.rigaStart
            j = curr_row
            ' The insertion point is the first row of the group immediately above.
            curr_row = rigaTab(curr_row - 1).gruppo.rigaStart
            'Insert nuove righe
            GridDispersioni.Rows.InsertRange(curr_row, 1 + rowsToMove)
            ' After the insertion, the rows being moved sit rowsToMove + 1 rows further down.
            j = j + (rowsToMove + 1)
            For i = 1 To (rowsToMove + 1)
                For f = 1 To GridDispersioni.ColCount
                    GridDispersioni(curr_row, f).CellValue = GridDispersioni(j, f).CellValue
                Next
                ' Icons in columns 1 and 4 are copied separately from the cell values.
                GridDispersioni(curr_row, 1).ImageIndex = GridDispersioni(j, 1).ImageIndex
                GridDispersioni(curr_row, 4).ImageIndex = GridDispersioni(j, 4).ImageIndex
                curr_row = curr_row + 1
                j = j + 1
            Next
            'Remove le righe vecchie
            GridDispersioni.Rows.RemoveRange(j - (rowsToMove + 1), j - 1)
            TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, curr_row)
            GridDispersioni.EndUpdate()
        Else
            ' Rows 0 to 2 cannot move up, so only a beep is given.
            Beep()
        End If
        GridDispersioni.CurrentCell.Activate(curr_row - 1, 1)
        ' DoEvents lets the grid process the activation before the toolbar and group selection are
        ' recalculated for the new row.
        System.Windows.Forms.Application.DoEvents()
        TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(curr_row - 1)
        System.Windows.Forms.Application.DoEvents()
        GridDispersioni.Focus()
    End Sub

    ''' <summary>
    ''' Moves the current single row below the next group. Example: row 7 is current and the next
    ''' group is rows 8-9, so rowsToMove is 1. Two rows are inserted at 7, which pushes the original
    ''' row 7 to 9 and the group to 10-11. Rows 10-11 are copied into 7-8 and then removed, leaving
    ''' the moved row at 9.
    ''' </summary>
    Public Sub butGiu_Click()
        On Error Resume Next
        Dim rowsToMove As Integer
        Dim curr_row As Integer = GridDispersioni.CurrentCell.RowIndex
        Dim punto As Integer = CType(IIf(GridDispersioni(curr_row, 16).Text <> "", GridDispersioni(curr_row, 16).CellValue, 0), Integer)
        If (punto = -1500) Or (punto = -1501) Or (punto = -1600) Then
            Exit Sub
        End If
        ' A main structure directly above a zone total is already the last row of its zone.
        If (rigaTab(curr_row).tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE) And (rigaTab(GridDispersioni.CurrentCell.RowIndex + 1).tipo = E_TIPO_RIGA.E_STRUTTURA_TOTALEZONA) Then
            Exit Sub
        End If
        ' A main structure that has deductions never moves down, because its deductions would not
        ' move with it.
        If rigaTab(curr_row).tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE Then
            'se stesse provando a spostare su una struttura principale, si fa male
            Exit Sub
        End If
        ' The last row cannot move down, so only a beep is given.
        If curr_row = GridDispersioni.RowCount - 1 Then
            Beep()
        Else
            On Error Resume Next
            If Toolstrip_PossoFunzionare() = False Then Exit Sub
            GridDispersioni.BeginUpdate()
            'Raccoglie il numero di righe 
            rowsToMove = rigaTab(curr_row + 1).gruppo.rigaEnd - rigaTab(curr_row + 1).gruppo.rigaStart
            ' A deduction trades places only with the single row below it, so it stays within its
            ' main structure.
            If (rigaTab(curr_row).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_INMEZZO) Or (rigaTab(curr_row).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA) Or (rigaTab(curr_row).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_ULTIMA) Then
                'non deve prendere nell'insert le strutture in detrazione del gruppo corrente, cioè deve spostare solo la struttura principale
                'cioè sotto una struttura in detrazione le strutture principali non si devono mai spostare, si devono spostare solo le detrazioni
                rowsToMove = 0
            End If
            'insert degli elementi vuoti, preceduti da quello alla prima riga dell'elemento sotto il quale si deve posizionare
            GridDispersioni.Rows.InsertRange(curr_row, 1 + rowsToMove)
            For i = 1 To (rowsToMove + 1)
                For f = 1 To GridDispersioni.ColCount
                    ' During the loop, curr_row + 2 + rowsToMove always points at the next unmoved
                    ' row of the shifted group.
                    GridDispersioni(curr_row, f).CellValue = GridDispersioni(curr_row + 2 + rowsToMove, f).CellValue
                Next
                GridDispersioni(curr_row, 1).ImageIndex = GridDispersioni(curr_row + 2 + rowsToMove, 1).ImageIndex
                GridDispersioni(curr_row, 1).ImageIndex = GridDispersioni(curr_row + 2 + rowsToMove, 1).ImageIndex
                GridDispersioni(curr_row, 4).ImageIndex = GridDispersioni(curr_row + 2 + rowsToMove, 4).ImageIndex
                curr_row = curr_row + 1
            Next
            'remove degli elementi arretrati fuori della zona
            GridDispersioni.Rows.RemoveRange(curr_row + 1, (curr_row + 1) + rowsToMove)
            TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, curr_row)
            GridDispersioni.EndUpdate()
        End If
        ' curr_row now points at the moved row, which becomes the current cell.
        GridDispersioni.CurrentCell.Activate(curr_row, 1)
        System.Windows.Forms.Application.DoEvents()
        TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(curr_row)
        System.Windows.Forms.Application.DoEvents()
        GridDispersioni.Focus()
    End Sub


#End Region

#Region "Anteprima strutture"

    Private Sub pctAnteprima_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pctAnteprima.Paint
        ' A non-empty Tag on the picture box suppresses drawing the preview.
        If (pctAnteprima.Tag <> "") Then Return

        ' contestoSTRU draws the preview for the structure last passed to Strutture_Anteprima.
        If contestoSTRU IsNot Nothing Then contestoSTRU.Render(e.Graphics)
    End Sub


    ''' <summary>
    ''' Draws the preview for the selected node, enables the add and insert buttons only for names
    ''' beginning with "K", and highlights matching grid rows. Button4_Click calls it with Nothing
    ''' arguments to redraw after a layout change.
    ''' </summary>
    Private Sub trvStruR_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles trvStruR.AfterSelect
        On Error Resume Next
        Strutture_Anteprima(trvStruR.SelectedNode.Name, trvStruR.SelectedNode.Text)
        If Strings.Left(trvStruR.SelectedNode.Name, 1) = "K" Then
            btnAggiungi.Enabled = True
            btnInserisciInTabella.Enabled = True
        Else
            btnAggiungi.Enabled = False
            btnInserisciInTabella.Enabled = False
        End If
        'Seleziono le righe della griglia in coerenza con la struttura selezionata nell'albero
        GridDispersioni.Selections.Clear()
        Dim num_righe As Integer = GridDispersioni.RowCount
        For i = 1 To num_righe
            If GridDispersioni(i, 2).Text <> "" Then
                ' A row matches when its trimmed column 2 name is contained in the node text, so
                ' one node can highlight several rows.
                If trvStruR.SelectedNode.Text.Contains(GridDispersioni(i, 2).Text.Trim) Then
                    Dim gridinfoTEMP As GridRangeInfo = GridRangeInfo.Row(i)
                    GridDispersioni.Selections.Add(gridinfoTEMP)
                End If
            End If
        Next
    End Sub

    Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click
        ' Only asks the host, through an event, to pick structures of type OPACA; this control
        ' does nothing more here.
        RaiseEvent SelezionaStrutture(SingoloElementoImpianto.E_TIPO.OPACA)
    End Sub

    Private Sub btnInserisciInTabella_Click(sender As Object, e As EventArgs) Handles btnInserisciInTabella.Click
        On Error Resume Next
        If trvStruR.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_struttura_dall_e, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If trvStruR.SelectedNode.Parent Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_struttura_dall_e, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        ' After checking that a child node is selected, this reuses the double-click path to do
        ' the insertion.
        trvStruR_DoubleClick(Nothing, Nothing)
    End Sub

    Private Sub btnModifica_Click(sender As Object, e As EventArgs) Handles btnModifica.Click
        On Error Resume Next
        If trvStruR.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_struttura_dall_e, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If trvStruR.SelectedNode.Parent Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_struttura_dall_e, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim addEdit As frmTermolog.E_QUALE_STRUTTURA
        ' The node name holds a two-character type code followed by the id. Mid is 1-based, so
        ' position 3 is where the id starts. If one extra trailing character follows the digits,
        ' it is dropped; for example, "12" plus one letter becomes "12".
        Dim idGruppo As String = Mid(trvStruR.SelectedNode.Name, 3)
        If IsNumeric(idGruppo) = False Then idGruppo = Strings.Left(idGruppo, Len(idGruppo) - 1)

        Dim idInStringa As Integer = CInt(idGruppo)

        ' A code matching none of these cases leaves addEdit at its default value, which is still
        ' raised.
        Select Case trvStruR.SelectedNode.Name.Substring(0, 2)
            Case tbOPACA, tbOPACA_APERTURA
                addEdit = frmTermolog.E_QUALE_STRUTTURA.E_PARETE
            Case tbFINESTRA
                addEdit = frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
            Case tbPONTE
                addEdit = frmTermolog.E_QUALE_STRUTTURA.E_PONTE
            Case tbSTRUVSTERRENO
                addEdit = frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
            Case tbPRECALCOLATA
                Dim p As Precalcolata = New Precalcolata
                p.RetrieveFromId(Nome_dbRelazioneCorrente(foldertemp), idInStringa, Nothing)
                ' For a pre-calculated structure, a zero Capacita only triggers a warning, and
                ' editing still goes ahead.
                If p.Capacita = 0 Then
                    MsgBox(My.Resources.Attenzione_Il_valore_della_cap & vbCrLf & My.Resources.Nel_calcolo_della_capacità_ter, MsgBoxStyle.Information, "TERMOLOG")
                End If
                addEdit = frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
        End Select
        RaiseEvent Struttura_Modifica(CInt(idGruppo), addEdit)
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Rebuilds the structure tree from StruttureDD_Aggiorna.
        StruttureDD_Aggiorna()
    End Sub

    Private Sub SplitContainer4_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainerMain.SplitterMoved
        On Error Resume Next
        ' Column widths are recomputed whenever the main splitter moves.
        TabellaDispersioni_ResizeColonne(GridDispersioni)
        SplitContainerMain.Refresh()
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Toggles the preview panel. DoEvents applies the new layout before trvStruR_AfterSelect
        ' redraws the preview and resyncs the grid selection.
        SplitContainerStrutture.Panel2Collapsed = Not SplitContainerStrutture.Panel2Collapsed
        System.Windows.Forms.Application.DoEvents()
        trvStruR_AfterSelect(Nothing, Nothing)
    End Sub


#End Region


    Private Sub grigliaDispersioni_KeyDown(sender As Object, e As KeyEventArgs)
        On Error Resume Next
        ' Attached only to the secondary grid in CaricaTabellaGrafico, this marks every key as
        ' handled.
        e.Handled = True
    End Sub

    'GRIGLIA e GRAFICO

    Private Sub TabControlAdv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv1.SelectedIndexChanged
        ' The split container is hidden while Panel1 collapses for any tab other than the tabular
        ' one. It is shown again only when Ig1 is not visible.
        On Error Resume Next
        System.Windows.Forms.Application.DoEvents()
        SplitContainerMain.Visible = False
        SplitContainerMain.Panel1Collapsed = TabControlAdv1.SelectedTab IsNot TabPageAdv_Tabellare
        System.Windows.Forms.Application.DoEvents()
        If Ig1.Visible = False Then
            SplitContainerMain.Visible = True
        End If
        ' Returning to the editable tab clears Tutto and lets the host re-enable editing.
        If TabControlAdv1.SelectedTab Is TabPageAdv_Tabellare Then
            Tutto = False
            RaiseEvent AttivaModifica()
            Exit Sub
        End If
        If TabControlAdv1.SelectedTab Is TabPageAdv_TabellareGrafico Then
            CaricaTabellaGrafico()
        End If
    End Sub

    ''' <summary>
    ''' On the first call, this builds the secondary grid with the main grid's styles and row height
    ''' and attaches its key handler. Every call then saves the main table, fills the secondary grid
    ''' with Tutto = True, and asks the host to disable editing.
    ''' </summary>
    Private Sub CaricaTabellaGrafico()
        On Error Resume Next
        Tutto = True
        If grigliaDispersioni Is Nothing Then
            grigliaDispersioni = New GridControl
            grigliaDispersioni.CreateControl()
            grigliaDispersioni.BaseStylesMap = CType(GridDispersioni.BaseStylesMap.Clone, GridBaseStylesMap)
            grigliaDispersioni.DefaultRowHeight = GridDispersioni.DefaultRowHeight
            grigliaDispersioni.Dock = DockStyle.Fill
            AddHandler grigliaDispersioni.KeyDown, AddressOf grigliaDispersioni_KeyDown
            TabPageAdv_TabellareGrafico.Controls.Add(grigliaDispersioni)
            TabellaDispersioni_PulisciEFormatta(grigliaDispersioni, ImageList1)
        End If
        System.Windows.Forms.Application.DoEvents()
        ' The save runs before TabellaDispersioni_Mostra, so the secondary grid is filled after
        ' the current table has been saved.
        TabellaDispersioni_Salva(False)
        ' The count label is placed at the panel width minus the label width and
        ' fld_boolSpecificaGamma, keeping its current Y.
        TabellaDispersioni_Mostra(grigliaDispersioni, ImageList1, pIdIncrementale, Tutto, lblContaDispersioni, New Drawing.Point(PanelFind.Width - lblContaDispersioni.Width - fld_boolSpecificaGamma, lblContaDispersioni.Location.Y))

        RaiseEvent DisattivaModifica()
    End Sub

    Private Sub txtCercaGenerale_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtCercaGenerale.ButtonCustomClick
        ' The custom button clears the filter and reloads the full tree. Pressing Enter in the box
        ' applies the typed filter instead.
        txtCercaGenerale.Text = ""
        MostraStrutture2(trvStruR, txtCercaGenerale.Text)
    End Sub

    Private Sub txtCercaGenerale_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaGenerale.KeyDown
        If e.KeyCode = Keys.Enter Then
            MostraStrutture2(trvStruR, txtCercaGenerale.Text)
        End If
    End Sub

    Private Sub frmDispersioni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' All data is loaded through Ricarica when the control first loads.
        Ricarica()
    End Sub

    Private Sub frmDispersioni_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        ' A grid Tag of "A" skips all resize handling.
        If GridDispersioni.Tag = "A" Then Exit Sub
        ' While Ig1 is shown, the split container is left in whatever visibility
        ' TabControlAdv1_SelectedIndexChanged set.
        If Ig1.Visible = True Then
            'ALLORA NON DEVO FARE NULLA, DEVE RIMANERE COSì!
        Else
            If SplitContainerMain.Visible = False Then SplitContainerMain.Visible = True
        End If
        If GridDispersioni.Visible = False Then GridDispersioni.Visible = True
        ' Column widths follow the control's new size, the same way they follow splitter moves.
        TabellaDispersioni_ResizeColonne(GridDispersioni)
        GridDispersioni.Refresh()
        Refresh()
    End Sub


End Class
