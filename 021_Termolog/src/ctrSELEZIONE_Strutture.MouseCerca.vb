' Handles keyboard, mouse, drag and context-menu events for the control's two structure trees:
' AdvTree1 holds the structures of the current relation and trvStruA holds the general archive.
' Mouse-down handlers record a drag origin. The mouse-move handlers compare against that origin
' with a 5-pixel threshold before starting a copy drag, and set pArchivio to record which tree the
' drag came from. The archive tree fills its branches lazily in BeforeExpand, including project
' files found on disk, which are unpacked and, when needed, converted by an external tool. The
' context menu stores in its Tag which tree opened it ("A" archive, "R" relation), and the New,
' Duplicate and Edit handlers read that Tag to choose their source tree.
Imports DevComponents.AdvTree
Imports System.Math
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System.IO
Imports System.Linq
Imports DevComponents.DotNetBar

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits UserControl

    ''' <summary>
    ''' Keyboard shortcuts for the relation tree. On Error Resume Next skips any failing step and
    ''' lets the remaining statements run. Ctrl+C fills pListaCopia, Ctrl+V later consumes it, and
    ''' Escape discards it together with the clipboard.
    ''' </summary>
    Private Sub AdvTree1_KeyDown(sender As Object, e As KeyEventArgs) Handles AdvTree1.KeyDown
        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Escape
                Clipboard.Clear()
                pListaCopia.Clear()
            Case Keys.Delete
                Elimina_Elementi_Relazione()
            Case Keys.Enter
                Modifica_Elemento_Relazione()
            ' D needs no modifier key, and it uses whatever Tag the context menu last set to pick
            ' the source tree.
            Case Keys.D
                DuplicaToolStripMenuItem.PerformClick()
            Case Keys.F4
                EditNome()
            Case Keys.C
                ' Checked nodes are appended to the existing list without clearing it, so repeated
                ' copies accumulate. With no checked node, the list is replaced by the current
                ' selection.
                If Control.ModifierKeys = Keys.Control Then
                    If AdvTree1.CheckedNodes.Count > 0 Then
                        pListaCopia.AddRange(AdvTree1.CheckedNodes.ToArray)
                    Else
                        pListaCopia.Clear()
                        pListaCopia.AddRange(AdvTree1.SelectedNodes.Cast(Of Node).ToArray)
                    End If
                End If
            Case Keys.V
                If Control.ModifierKeys = Keys.Control Then

                    ' With the internal logical flag and CSV data on the clipboard, paste opens
                    ' the import dialog instead of duplicating. The tree is redrawn only when the
                    ' dialog returns OK.
                    If Programma.isLogicalInterno(False) AndAlso Clipboard.ContainsData(DataFormats.CommaSeparatedValue) Then
                        Dim importo As New frmStruttureImporta
                        If importo.ShowDialog() = DialogResult.OK Then
                            MostraStrutture_Relazione(AdvTree1, True)
                        End If
                    Else
                        ' Only a single copied node is pasted: it is reselected, and the Tag is
                        ' forced to "R" so the Duplicate handler reads from the relation tree.
                        ' With zero or several copied nodes nothing is duplicated, but the list is
                        ' still emptied and the tree redrawn.
                        If pListaCopia.Count = 1 Then
                            AdvTree1.SelectedNode = pListaCopia(0)
                            ContextMenuStrip1.Tag = "R"
                            DuplicaToolStripMenuItem.PerformClick()
                        Else
                        End If
                        pListaCopia.Clear()
                        MostraStrutture_Relazione(AdvTree1, True)
                    End If

                End If
        End Select
    End Sub
    ''' <summary>
    ''' Draws a one-pixel silver border. Subtracting 1 keeps the right and bottom edges inside the
    ''' visible area, because a rectangle of width W covers W+1 pixels.
    ''' </summary>
    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, e.Graphics.VisibleClipBounds.Width - 1, e.Graphics.VisibleClipBounds.Height - 1)
    End Sub

    Private Sub Panel4_Paint(sender As Object, e As PaintEventArgs) Handles Panel4.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, e.Graphics.VisibleClipBounds.Width - 1, e.Graphics.VisibleClipBounds.Height - 1)
    End Sub

    ''' <summary>
    ''' Reloads the archive tree whenever another tab of TabControlAdv2 is selected.
    ''' </summary>
    Private Sub TabControlAdv2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv2.SelectedIndexChanged
        MostraStrutture_ArchivioGenerale(trvStruA, True, True)
    End Sub

    ''' <summary>
    ''' Besides recording the drag origin, any press on a node hides the colour picker opened from
    ''' the last column.
    ''' </summary>
    Private Sub AdvTree1_NodeMouseDown(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseDown
        'Memorizza il punto di start drag
        pDragR = New Point(e.X, e.Y)
        CustomColorBlender1.Visible = False
    End Sub
    Private Sub AdvTree1_NodeMouseUp(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseUp
        On Error Resume Next
        ' A release to the right of the last column's left edge opens the colour picker for that
        ' column. Anywhere else, the click feeds the slow-double-click rename detection.
        If e.X > Me.AdvTree1.Columns(AdvTree1.Columns.Count - 1).Bounds.Left Then
            ' Tag is "A" only while SelectedColor is assigned and is reset to empty right after,
            ' so only code running during that assignment sees the marker.
            CustomColorBlender1.Tag = "A" 'A: applica scegliendo il colore
            CustomColorBlender1.SelectedColor = AdvTree1.SelectedNode.Cells(AdvTree1.SelectedNode.Cells.Count - 1).StyleNormal.BackColor
            Dim y As Single = e.Y
            ' The picker opens at the mouse height but moves up by its own height when it would
            ' overflow the tree's bottom. For example, with tree height 300, picker 120 and a
            ' click at Y 250, 250+120 > 300, so Y becomes 130.
            If e.Y + CustomColorBlender1.Height > AdvTree1.Height Then
                y = e.Y - CustomColorBlender1.Height
            End If
            ' Places the picker with its right edge on the left edge of the last column.
            CustomColorBlender1.Location = New Point(AdvTree1.Columns(AdvTree1.Columns.Count - 1).Bounds.Left - CustomColorBlender1.Width, CInt(y))
            CustomColorBlender1.Visible = True
            CustomColorBlender1.Tag = ""
            CustomColorBlender1.Focus()
        Else
            ' Slow double click: the first click ever only starts the stopwatch. A later click
            ' that lands 1 to 2 seconds after the previous one, beyond X 30 and within 5 pixels of
            ' it, opens name editing. For example, clicks at (100,40) then (103,42) after 1.4 s
            ' rename, while gaps of 0.6 s or 2.5 s just restart the timing.
            If watch Is Nothing Then
                watch = System.Diagnostics.Stopwatch.StartNew()
            Else
                ' After a rename the stopwatch is left stopped, so the next click only restarts
                ' the timing and cannot rename by itself.
                If watch.IsRunning Then
                    watch.Stop()
                    If watch.ElapsedMilliseconds > 1000 AndAlso watch.ElapsedMilliseconds < 2000 Then
                        If e.X > 30 AndAlso Abs(e.X - locpos.X) < 5 AndAlso Abs(e.Y - locpos.Y) < 5 Then
                            EditNome()
                            locpos = New Point(e.X, e.Y)
                            Exit Sub
                        End If
                    End If
                End If
                watch.Reset()
                watch.Start()
            End If
            ' Every click outside the colour column updates the reference point used by the next
            ' click.
            locpos = New Point(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' Hides the colour picker as soon as it loses focus, for example after a click elsewhere.
    ''' </summary>
    Private Sub CustomColorBlender1_LostFocus(sender As Object, e As EventArgs) Handles CustomColorBlender1.LostFocus
        CustomColorBlender1.Visible = False
    End Sub

    Private Sub AdvTree1_NodeMouseMove(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseMove
        On Error Resume Next
        ' A left-button move of more than 5 pixels on either axis from the NodeMouseDown point
        ' starts a copy drag of the selected node. Root nodes, which have no parent, are never
        ' dragged.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso (Abs(pDragR.X - e.X) > 5 OrElse Abs(pDragR.Y - e.Y) > 5) Then
            Dim nodo = AdvTree1.SelectedNode
            If nodo.Parent Is Nothing Then Exit Sub
            ' False marks the relation tree as the drag source; the archive tree sets True.
            pArchivio = False
            AdvTree1.DoDragDrop(nodo, DragDropEffects.Copy)
        Else
            ' Without a drag, pIndiceCella records the column under the mouse: 0 strictly between
            ' the left edges of columns 0 and 1, 1 strictly between those of columns 1 and 2, and
            ' -1 elsewhere, including exactly on an edge.
            pIndiceCella = -1
            If e.X > AdvTree1.Columns(0).Bounds.Left AndAlso e.X < AdvTree1.Columns(1).Bounds.Left Then
                pIndiceCella = 0
            ElseIf e.X > AdvTree1.Columns(1).Bounds.Left AndAlso e.X < AdvTree1.Columns(2).Bounds.Left Then
                pIndiceCella = 1
            ElseIf e.X > AdvTree1.Columns(1).Bounds.Left AndAlso e.X < AdvTree1.Columns(2).Bounds.Left Then
                pIndiceCella = 1
            Else

            End If
        End If

    End Sub

    ''' <summary>
    ''' Drag origin for the archive tree, compared in trvStruA_NodeMouseMove.
    ''' </summary>
    Private Sub trvStruA_NodeMouseDown(sender As Object, e As TreeNodeMouseEventArgs) Handles trvStruA.NodeMouseDown
        'Memorizza il punto di start drag
        pDragA = New Point(e.X, e.Y)
    End Sub

    Private Sub trvStruA_NodeMouseMove(sender As Object, e As TreeNodeMouseEventArgs) Handles trvStruA.NodeMouseMove
        On Error Resume Next
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Uses the same 5-pixel threshold as the relation tree. Besides root nodes, nodes
            ' whose DragDropEnabled is False are not dragged.
            If Abs(pDragA.X - e.X) > 5 OrElse Abs(pDragA.Y - e.Y) > 5 Then
                Dim nodo = trvStruA.SelectedNode
                If nodo.Parent Is Nothing Then Exit Sub

                If Not nodo.DragDropEnabled Then Exit Sub
                pArchivio = True

                trvStruA.DoDragDrop(nodo, DragDropEffects.Copy)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the saved width when the archive panel expands. An expansion with an empty tree
    ''' loads the archive. Otherwise, including on collapse, CambiataSelezione_Archivio is raised
    ''' instead.
    ''' </summary>
    Private Sub ExpandablePanelArchivio_ExpandedChanged(sender As Object, e As EventArgs) Handles ExpandablePanelArchivio.ExpandedChanged
        On Error Resume Next
        If ExpandablePanelArchivio.Expanded Then
            ExpandablePanelArchivio.Width = _PanelArchivioWidth
        End If
        If isEmpty(trvStruA) AndAlso ExpandablePanelArchivio.Expanded Then
            MostraStrutture_ArchivioGenerale(trvStruA, False, True)
        Else
            RaiseEvent CambiataSelezione_Archivio()
        End If
    End Sub

    ''' <summary>
    ''' The second custom button of the archive search box reloads the archive tree and keeps the
    ''' typed text.
    ''' </summary>
    Private Sub txtCercaGenerale_ButtonCustom2Click(sender As Object, e As EventArgs) Handles txtCercaGenerale.ButtonCustom2Click
        MostraStrutture_ArchivioGenerale(trvStruA, False, True)
    End Sub

    ''' <summary>
    ''' The first custom button empties the search text before reloading.
    ''' </summary>
    Private Sub txtCercaGenerale_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtCercaGenerale.ButtonCustomClick
        txtCercaGenerale.Text = ""
        MostraStrutture_ArchivioGenerale(trvStruA, False, True)
    End Sub

    ''' <summary>
    ''' Enter reloads as well; other keys only edit the text.
    ''' </summary>
    Private Sub txtCercaGenerale_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaGenerale.KeyDown
        If e.KeyCode = Keys.Enter Then MostraStrutture_ArchivioGenerale(trvStruA, False, True)
    End Sub

    ''' <summary>
    ''' Toggles between collapsing and expanding the whole relation tree. pCollapsed records only
    ''' the last toggle, not the tree's actual state.
    ''' </summary>
    Private Sub txtCercaRel_ButtonCustom2Click(sender As Object, e As EventArgs) Handles txtCercaRel.ButtonCustom2Click
        If Not pCollapsed Then
            AdvTree1.CollapseAll()
        Else
            AdvTree1.ExpandAll()
        End If
        pCollapsed = Not pCollapsed
    End Sub

    ''' <summary>
    ''' Clears the relation search text and redraws the relation tree; pressing Enter in the box
    ''' redraws it without clearing.
    ''' </summary>
    Private Sub txtCercaRel_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtCercaRel.ButtonCustomClick
        txtCercaRel.Text = ""
        MostraStrutture_Relazione(AdvTree1, False)
    End Sub

    Private Sub txtCercaRel_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaRel.KeyDown
        If e.KeyCode = Keys.Enter Then MostraStrutture_Relazione(AdvTree1, False)
    End Sub

    ''' <summary>
    ''' Centres CircularProgress2 over AdvTree1, for example tree Left 0, width 400 and a 40-pixel
    ''' progress give Left 180. PanelRelazioneAggiungi is kept 10 pixels from the bottom-right,
    ''' computed from the tree's width and height only, not from its Left and Top.
    ''' </summary>
    Private Sub ctrSELEZIONE_Strutture_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        On Error Resume Next
        CircularProgress2.Left = AdvTree1.Left + AdvTree1.Width / 2 - CircularProgress2.Width / 2
        CircularProgress2.Top = AdvTree1.Top + AdvTree1.Height / 2 - CircularProgress2.Height / 2

        PanelRelazioneAggiungi.Left = AdvTree1.Width - PanelRelazioneAggiungi.Width - 10
        PanelRelazioneAggiungi.Top = AdvTree1.Height - PanelRelazioneAggiungi.Height - 10

    End Sub

    ''' <summary>
    ''' Toggles the archive preview pane and refreshes it only when it becomes visible.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        SplitContainerARCHIVIO.Panel2Collapsed = Not SplitContainerARCHIVIO.Panel2Collapsed
        If Not SplitContainerARCHIVIO.Panel2Collapsed Then Anteprima_MostraSelezioneArchivio()
    End Sub

    ''' <summary>
    ''' Toggles the relation preview pane. When it opens, the preview is refreshed and both split
    ''' containers give their second panel 200 pixels; for example, a height of 700 puts the
    ''' splitter at 500.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        SplitContainerRELAZIONE.Panel2Collapsed = Not SplitContainerRELAZIONE.Panel2Collapsed
        If Not SplitContainerRELAZIONE.Panel2Collapsed Then
            Anteprima_MostraSelezioneRelazione()
            SplitContainerARCHIVIO.SplitterDistance = SplitContainerARCHIVIO.Height - 200
            SplitContainerRELAZIONE.SplitterDistance = SplitContainerRELAZIONE.Height - 200
        End If
    End Sub
    Private Sub butModificaArch_Click(sender As Object, e As EventArgs)
        Modifica_Elemento_Archivio()
    End Sub

    ''' <summary>
    ''' Fills archive branches lazily: each case clears the node's children, including the "-"
    ''' placeholder, and refills them from the source named by the node's prefix.
    ''' </summary>
    Private Sub trvStruA_BeforeExpand(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles trvStruA.BeforeExpand
        On Error Resume Next
        ' Expansions triggered from code are ignored unless doppioClickRelazione is set. The flag
        ' is consumed here, so it admits one code-driven expansion each time it is set.
        If e.Action = eTreeAction.Code AndAlso Not doppioClickRelazione Then Exit Sub
        If doppioClickRelazione Then doppioClickRelazione = False

        ' Project-file branch: searches the configured structures folder, or Folder_Progetti when
        ' none is set, with all its subfolders. The .relx files are added before the .cerx files,
        ' and each group is sorted separately by MostraIMieiProgetti.
        If e.Node.Name.StartsWith(chiaveRELAZIONI) Then
            e.Node.Nodes.Clear()
            Dim dir As String = Programma.opzioniGenerali.strutture.percorso
            If dir = "" Then dir = Programma.Folder_Progetti
            Dim msk As String = ""

            Dim files As ObjectModel.ReadOnlyCollection(Of String)
            msk = "*.relx"
            files = My.Computer.FileSystem.GetFiles(dir, FileIO.SearchOption.SearchAllSubDirectories, New String() {msk})

            MostraIMieiProgetti(e, files)

            msk = "*.cerx"
            files = My.Computer.FileSystem.GetFiles(dir, FileIO.SearchOption.SearchAllSubDirectories, New String() {msk})

            MostraIMieiProgetti(e, files)

        ElseIf e.Node.Name.StartsWith(chiaveEpix8) Then
            ' The EpiX database branches differ only in the database file passed to
            ' MostraStrutture_Archivio; the wait cursor covers the load.
            Me.Cursor = Cursors.WaitCursor
            e.Node.Nodes.Clear()
            MostraStrutture_Archivio(trvStruA, e.Node, Programma.Nome_db_EpiX8, False)
            Me.Cursor = Cursors.Arrow
        ElseIf e.Node.Name.StartsWith(chiaveEpix9) Then
            Me.Cursor = Cursors.WaitCursor
            e.Node.Nodes.Clear()
            MostraStrutture_Archivio(trvStruA, e.Node, Programma.Nome_db_EpiX9, False)
            Me.Cursor = Cursors.Arrow
        ElseIf e.Node.Name.StartsWith(chiaveEpix10) Then
            Me.Cursor = Cursors.WaitCursor
            e.Node.Nodes.Clear()
            MostraStrutture_Archivio(trvStruA, e.Node, Programma.Nome_db_EpiX10, False)
            Me.Cursor = Cursors.Arrow
        ElseIf e.Node.Name.StartsWith(chiaveEpix11) Then
            Me.Cursor = Cursors.WaitCursor
            e.Node.Nodes.Clear()
            MostraStrutture_Archivio(trvStruA, e.Node, Programma.Nome_db_EpiX11, False)
            Me.Cursor = Cursors.Arrow
        ElseIf e.Node.Name.StartsWith("&&&K") Then
            Me.Cursor = Cursors.WaitCursor
            e.Node.Nodes.Clear()

            Dim dirTarget As String = Path.GetFileName(e.Node.Tag)
            dirTarget = Path.Combine(Programma.Folder_Temp2, dirTarget) & "_temp"
            If Not Directory.Exists(dirTarget) Then Directory.CreateDirectory(dirTarget)

            Dim nf As String = Path.Combine(dirTarget, "relazione.rel")

            ' Deleting the earlier copy first means a previous extraction is not read again if
            ' this one fails.
            If File.Exists(nf) Then File.Delete(nf)
            Zip.DecomprimiSingoloFile(dirTarget, e.Node.Tag, "relazione.rel")
            Me.Cursor = Cursors.Arrow
            ' When clHelperDBSqlCE.isSDF accepts the file, it is shown directly. Any other file
            ' goes through TraduciRelazioneRelAlVolo first and is shown only when that returns
            ' True.
            If clHelperDBSqlCE.isSDF(nf) Then
                MostraStrutture_Archivio(trvStruA, e.Node, nf, False)
            Else
                If TraduciRelazioneRelAlVolo(nf) Then
                    MostraStrutture_Archivio(trvStruA, e.Node, nf, False)
                End If
            End If
            Me.Cursor = Cursors.Arrow

        End If

    End Sub
    ''' <summary>
    ''' Runs traduci\dbaccess.exe from the application folder with mode 0, the folder holding nf and
    ''' the empty relation database, and blocks until it exits. Success is judged only by a
    ''' traduzione.ok file existing in that folder afterwards. Errors are skipped, so a tool that
    ''' fails to start still yields False unless that file is present.
    ''' </summary>
    Private Function TraduciRelazioneRelAlVolo(nf As String) As Boolean
        On Error Resume Next
        Dim proc As New Process
        Dim dirt As String = Path.GetDirectoryName(nf)


        proc.StartInfo.FileName = Path.Combine(My.Application.Info.DirectoryPath, "traduci\dbaccess.exe")
        proc.StartInfo.Arguments = "0 """ & dirt & """ """ & Programma.Nome_dbRelazioneVuota & """"

        proc.Start()

        proc.WaitForExit()
        proc.Dispose()

        Dim nftemp As String = Path.Combine(dirt, "traduzione.ok")
        If File.Exists(nftemp) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Adds one child per file under the expanding node, sorted by full path; a duplicate key
    ''' raises an error that On Error Resume Next skips. Name gets the "&amp;&amp;&amp;K" prefix
    ''' that trvStruA_BeforeExpand recognises, Tag keeps the path, and a "-" child gives each node
    ''' an expander so it loads on first expansion. For example, D:\R\Villa.relx shows as Villa.
    ''' </summary>
    Private Sub MostraIMieiProgetti(e As AdvTreeNodeCancelEventArgs, files As ObjectModel.ReadOnlyCollection(Of String))

        On Error Resume Next
        Dim newNodo As DevComponents.AdvTree.Node
        Dim listTmp As New SortedList(Of String, String)

        For Each nf In files
            listTmp.Add(nf, nf)
        Next


        For Each kvp As KeyValuePair(Of String, String) In listTmp
            newNodo = New DevComponents.AdvTree.Node()
            newNodo.Style = pStyleNorm
            newNodo.Text = Path.GetFileNameWithoutExtension(kvp.Value)
            newNodo.Name = "&&&K" & kvp.Value
            newNodo.Tag = kvp.Value
            ' The checkbox follows the archive check-mode button as it is when the node is
            ' created.
            newNodo.CheckBoxVisible = btnCheck_Archivio.Checked
            newNodo.Nodes.Add(New DevComponents.AdvTree.Node("-"))
            e.Node.Nodes.Add(newNodo)
        Next
    End Sub
    Private Sub AdvTree1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AdvTree1.SelectedIndexChanged
        RaiseEvent CambiataSelezione_Relazione()
    End Sub

    ''' <summary>
    ''' While Ctrl is held during a drag over the archive tree, the node under the cursor is
    ''' selected and fully expanded, but only if its Name contains a backslash, as the path-based
    ''' project nodes do. Drag coordinates arrive in screen space, hence PointToClient.
    ''' </summary>
    Private Sub trvStruA_DragOver(sender As Object, e As DragEventArgs) Handles trvStruA.DragOver
        On Error Resume Next
        If Control.ModifierKeys = Keys.Control Then
            Dim CurNode As Node
            Dim pltMouseInTV As New Point
            pltMouseInTV = trvStruA.PointToClient(New Point(e.X, e.Y))
            CurNode = trvStruA.GetNodeAt(pltMouseInTV.X, pltMouseInTV.Y)

            If Not CurNode Is Nothing Then
                If CurNode.Name.Contains("\") Then
                    trvStruA.SelectedNode = CurNode 'sets the backcolor
                    CurNode.ExpandAll()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Creates a new structure preset to the type of the current selection. Tag "A" means the menu
    ''' was opened on the archive tree, so the archive selection is read. A structure node supplies
    ''' its type directly; other nodes derive it from their name.
    ''' </summary>
    Private Sub NuovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoToolStripMenuItem.Click
        On Error Resume Next
        Dim applicaA_relazione As Boolean = (ContextMenuStrip1.Tag = "A")
        Dim strutturaCopiata_Nome As String

        Dim copiaStruttura_daTipo As frmTermolog.E_QUALE_STRUTTURA
        If applicaA_relazione Then
            If ElementoSelezionatoIsStruttura(trvStruA.SelectedNode) Then
                Dim idStruttura As Integer = 0
                GetInfoSelezione_Archivio(idStruttura, copiaStruttura_daTipo)
            Else
                strutturaCopiata_Nome = trvStruA.SelectedNode.Name
                ' In the archive, only names with the "&&&" prefix are examined, and the prefix is
                ' checked before switching to the parent.
                If strutturaCopiata_Nome.StartsWith("&&&") Then
                    ' True when the name contains any of the five chiaveVS_ keys or chiaveVS_ZNR;
                    ' such nodes take their type from the parent's name.
                    If Not (Not strutturaCopiata_Nome.Contains(chiaveVS_DAZNRVERSOESTERNO) AndAlso
                       Not strutturaCopiata_Nome.Contains(chiaveVS_EDCONFRISC) AndAlso
                       Not strutturaCopiata_Nome.Contains(chiaveVS_ESTERNO) AndAlso
                       Not strutturaCopiata_Nome.Contains(chiaveVS_LOCALEINTERNOALLAZONA) AndAlso
                       Not strutturaCopiata_Nome.Contains(chiaveVS_TERRENO)) OrElse
                       strutturaCopiata_Nome.Contains(chiaveVS_ZNR) Then
                        strutturaCopiata_Nome = trvStruA.SelectedNode.Parent.Name
                    End If
                    ' Keys are tested in this order and the first match wins, so a name containing
                    ' both chiaveVETRO and chiaveFINESTRA gives E_ELEMENTO_TRASPARENTE. With no
                    ' match, the type keeps its default value.
                    If strutturaCopiata_Nome.Contains(chiavePARETE) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                    ElseIf strutturaCopiata_Nome.Contains(chiaveCOPERTURA) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                    ElseIf strutturaCopiata_Nome.Contains(chiavePAVIMENTO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                    ElseIf strutturaCopiata_Nome.Contains(chiaveSOFFITTO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                    ElseIf strutturaCopiata_Nome.Contains(chiavePORTA) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                    ElseIf strutturaCopiata_Nome.Contains(chiaveCASSONETTO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                    ElseIf strutturaCopiata_Nome.Contains(chiaveVETRO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE
                    ElseIf strutturaCopiata_Nome.Contains(chiaveFINESTRA) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
                    ElseIf strutturaCopiata_Nome.Contains(chiavePONTE) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_PONTE
                    ElseIf strutturaCopiata_Nome.Contains(chiaveSTRUVSTERRENO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
                    End If

                End If

            End If
        Else
            If ElementoSelezionatoIsStruttura(AdvTree1.SelectedNode) Then
                Dim idStruttura As Integer = 0
                GetInfoSelezione_Relazione(idStruttura, copiaStruttura_daTipo)
            Else
                strutturaCopiata_Nome = AdvTree1.SelectedNode.Name
                ' Unlike the archive branch, the relation branch switches to the parent before
                ' testing the "&&&" prefix, so the prefix is checked on the parent's name.
                If Not (Not strutturaCopiata_Nome.Contains(chiaveVS_DAZNRVERSOESTERNO) AndAlso
                   Not strutturaCopiata_Nome.Contains(chiaveVS_EDCONFRISC) AndAlso
                   Not strutturaCopiata_Nome.Contains(chiaveVS_ESTERNO) AndAlso
                   Not strutturaCopiata_Nome.Contains(chiaveVS_LOCALEINTERNOALLAZONA) AndAlso
                   Not strutturaCopiata_Nome.Contains(chiaveVS_TERRENO)) OrElse
                   strutturaCopiata_Nome.Contains(chiaveVS_ZNR) Then
                    strutturaCopiata_Nome = AdvTree1.SelectedNode.Parent.Name
                End If
                If strutturaCopiata_Nome.StartsWith("&&&") Then
                    If strutturaCopiata_Nome.Contains(chiavePARETE) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                    ElseIf strutturaCopiata_Nome.Contains(chiaveCOPERTURA) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                    ElseIf strutturaCopiata_Nome.Contains(chiavePAVIMENTO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                    ElseIf strutturaCopiata_Nome.Contains(chiaveSOFFITTO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                    ElseIf strutturaCopiata_Nome.Contains(chiavePORTA) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                    ElseIf strutturaCopiata_Nome.Contains(chiaveCASSONETTO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                    ElseIf strutturaCopiata_Nome.Contains(chiaveVETRO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE
                    ElseIf strutturaCopiata_Nome.Contains(chiaveFINESTRA) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
                    ElseIf strutturaCopiata_Nome.Contains(chiavePONTE) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_PONTE
                    ElseIf strutturaCopiata_Nome.Contains(chiaveSTRUVSTERRENO) Then
                        copiaStruttura_daTipo = frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
                    End If
                End If

            End If
        End If

        ' The derived type, or the enum default when nothing matched, is passed to NuovaStruttura
        ' together with the target side.
        NuovaStruttura(applicaA_relazione, copiaStruttura_daTipo, False, False, False, False, False)

    End Sub

    ''' <summary>
    ''' Stores in Tag which tree opened the menu, "R" for the relation tree and "A" otherwise, and
    ''' adapts the transfer item. From the relation it copies to the archive; from the archive it
    ''' adds to the relation. sourcecontrol is read late-bound on sender.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        If sender.sourcecontrol Is AdvTree1 Then
            TrasferisciToolStripMenuItem.Image = My.Resources._112_LeftArrowLong_Grey_16x16_72
            TrasferisciToolStripMenuItem.ToolTipText = My.Resources.Copia_la_struttura_nell_Archiv
            TrasferisciToolStripMenuItem.Text = My.Resources.Copia_nell_Archivio_generale

            ContextMenuStrip1.Tag = "R"
            DuplicaToolStripMenuItem.Enabled = Relazione_StrutturaSelezionata
        Else
            TrasferisciToolStripMenuItem.Image = My.Resources._112_RightArrowLong_Grey_16x16_72
            TrasferisciToolStripMenuItem.ToolTipText = My.Resources.Aggiungi_la_struttura_alla_rel
            TrasferisciToolStripMenuItem.Text = My.Resources.Aggiungi_la_struttura_alla_rel
            ContextMenuStrip1.Tag = "A"
            DuplicaToolStripMenuItem.Enabled = Archivio_StrutturaSelezionata
        End If
        ' Delete, Transfer, Edit and Group take the same enabled state as Duplicate.
        EliminaToolStripMenuItem.Enabled = DuplicaToolStripMenuItem.Enabled
        TrasferisciToolStripMenuItem.Enabled = DuplicaToolStripMenuItem.Enabled
        ModificaToolStripMenuItem.Enabled = DuplicaToolStripMenuItem.Enabled
        RaggruppaToolStripMenuItem.Enabled = DuplicaToolStripMenuItem.Enabled

    End Sub

    ''' <summary>
    ''' Duplicates the selected structure of the tree recorded in Tag. idStruttura starts at 0, so
    ''' if the selection yields no positive id, or reading it fails and the error is skipped, a
    ''' message asks to select a structure instead.
    ''' </summary>
    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        On Error Resume Next
        Dim applicaA_relazione As Boolean = (ContextMenuStrip1.Tag = "A")

        Dim idStruttura As Integer
        Dim copiaStruttura_daTipo As frmTermolog.E_QUALE_STRUTTURA
        If applicaA_relazione Then
            GetInfoSelezione_Archivio(idStruttura, copiaStruttura_daTipo)
        Else
            GetInfoSelezione_Relazione(idStruttura, copiaStruttura_daTipo)
        End If
        If idStruttura > 0 Then
            DuplicaStruttura(applicaA_relazione, copiaStruttura_daTipo, idStruttura)
        Else
            MsgBox(My.Resources.Seleziona_una_struttura, MsgBoxStyle.Information, My.Resources.Duplica)
        End If
    End Sub

    ''' <summary>
    ''' Any Tag other than "A", including an unset one, edits the relation element.
    ''' </summary>
    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        If ContextMenuStrip1.Tag = "A" Then
            Modifica_Elemento_Archivio()
        Else
            Modifica_Elemento_Relazione()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same name editing as F4 and the slow double click.
    ''' </summary>
    Private Sub RinominaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RinominaToolStripMenuItem.Click
        EditNome()
    End Sub

End Class
