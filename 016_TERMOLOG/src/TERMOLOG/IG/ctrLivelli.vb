Imports System.Windows.Forms
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class ctrLivelli
    ''' <summary>
    ''' Event data carrying the index in Livelli of the level the host should make current. It is
    ''' raised after moves, inserts, deletions and a double-click on a node.
    ''' </summary>
    Public Class EventoLivello
        Inherits EventArgs
        Public Sub New(ByVal nuovoLivello As Integer)
            Livello = nuovoLivello
        End Sub

        Public Property Livello() As Integer
    End Class

    ''' <summary>
    ''' Tells the host that level data changed and views should be redrawn; it carries no level
    ''' information.
    ''' </summary>
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    Public Event CambiaLivello(ByVal sender As Object, ByVal e As EventoLivello)

    ''' <summary>
    ''' Mouse-down position on a node. NodeMouseMove compares the pointer against it so that a drag
    ''' starts only after more than 5 pixels of movement on either axis.
    ''' </summary>
    Dim pDragR As Point
    Property Modificato As Boolean
    ''' <summary>
    ''' In ottimizza per impianti ho pochi livelli, e ogni tanto mi serve cancellare tutti gli oggetti di un dato livello
    ''' </summary>
    ''' <remarks></remarks>
    Property OttimizzaPerImpianti As Boolean

#Region "Proprieta' controllo"
    Private pLivelloCorrente As Integer
    ''' <summary>
    ''' The setter stores the index first, because both helpers read it back through this property.
    ''' It only restyles and reselects existing nodes and never rebuilds the tree, so an index with
    ''' no matching node leaves nothing selected.
    ''' </summary>
    Public Property Livelli_LivelloCorrente() As Integer
        Set(ByVal value As Integer)
            pLivelloCorrente = value
            AggiornaIconaLivelloCorrente()
            SelezionaLivelloInElenco()
        End Set
        Get
            Return pLivelloCorrente
        End Get
    End Property

    ''' <summary>
    ''' Styles created once in InitForm and shared by all nodes. The current level gets the bold
    ''' black style, the other levels get the gray regular style, and the numeric cells are
    ''' right-aligned.
    ''' </summary>
    Private Property pStileNormale As DevComponents.DotNetBar.ElementStyle
    Private Property pStileSelezionato As DevComponents.DotNetBar.ElementStyle
    Private Property pStileNumero As DevComponents.DotNetBar.ElementStyle
#End Region

#Region "Gestione controllo"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Must follow InitializeComponent, since InitForm configures designer-created controls and
        ' builds the styles New_Load assigns.
        InitForm()
        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub trvLivelli_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvLivelli.DragEnter
        ' Both DragEnter and DragOver accept any payload as Copy; DragDrop is what filters for a
        ' tree node.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub trvLivelli_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvLivelli.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Dropping a dragged level node onto another node moves that level to the target's index.
    ''' Example: dragging index 1 onto the node tagged 3 removes level 1 and inserts its clone at 3,
    ''' so the old levels 2 and 3 become 1 and 2. Child rows carry their parent's Tag, so dropping
    ''' on a ceiling or floor row targets that row's level.
    ''' </summary>
    Private Sub trvLivelli_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvLivelli.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            Dim dnmi As DevComponents.AdvTree.Node = e.Data.GetData("DevComponents.AdvTree.Node")
            ' Below gets drop target node.
            Dim pPunto As Point = trvLivelli.PointToClient(New Point(e.X, e.Y))
            Dim tnAfterDrop As DevComponents.AdvTree.Node = trvLivelli.GetNodeAt(pPunto)
            Dim pPos As Integer = tnAfterDrop.Tag
            Dim pposDa As Integer = dnmi.Tag
            ' Dropping a level on itself, or on one of its own child rows, which share the same
            ' Tag, leaves the order unchanged.
            If tnAfterDrop.Tag = dnmi.Tag Then Exit Sub
            ' A Clone2 copy is reinserted instead of the original object, and the IndexOf lookups
            ' below search for that copy to report where the level ended up.
            Dim pNewLiv As Archivi.Edificio.Livello = ClGlobal.edificio.Livelli(pposDa).Clone2
            Archivi.ClGlobal.edificio.Livelli.RemoveAt(pposDa)
            Archivi.ClGlobal.edificio.Livelli.Insert(pPos, pNewLiv)
            ' Elevations are recomputed because the stacking order of the levels changed.
            Archivi.ClGlobal.edificio.RicalcolaQuote()
            ' The tree is rebuilt before raising events, so that node Tags already match the new
            ' indices when the host reacts.
            New_Load()
            RaiseEvent Aggiorna(Me, New EventArgs)
            RaiseEvent CambiaLivello(Me, New EventoLivello(Archivi.ClGlobal.edificio.Livelli.IndexOf(pNewLiv)))
        End If
    End Sub

    ''' <summary>
    ''' The context-menu items forward to the toolbar buttons, so each action has a single handler.
    ''' </summary>
    Private Sub AggiornaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AggiornaToolStripMenuItem.Click
        btnEdificio_Refresh.PerformClick()
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ModificaToolStripMenuItem.Click
        btnEdificio_Modifica.PerformClick()
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EliminaToolStripMenuItem.Click
        btnEdificio_Elimina.PerformClick()
    End Sub

    Private Sub BloccaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BloccaToolStripMenuItem.Click
        btnEdificio_Blocca.PerformClick()
    End Sub

    Private Sub trvLivelli_NodeMouseDown(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles trvLivelli.NodeMouseDown
        pDragR = New Point(e.X, e.Y)
    End Sub

    Private Sub trvLivelli_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles trvLivelli.NodeMouseMove

        Dim pNode As DevComponents.AdvTree.Node
        On Error Resume Next
        ' A drag starts only with the left button, after the movement threshold, and only for a
        ' top-level node; ceiling and floor rows cannot be dragged. The dragged node is the
        ' selected one, not necessarily the node under the pointer.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Math.Abs(pDragR.X - e.X) > 5 OrElse _
               Math.Abs(pDragR.Y - e.Y) > 5 Then
                pNode = trvLivelli.SelectedNode
                If pNode.Parent Is Nothing Then
                    trvLivelli.DoDragDrop(pNode, DragDropEffects.Copy)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prevents the user from unchecking the current level, whose checkbox New_Load always sets.
    ''' Checks made by code (eTreeAction.Code) pass through, and a Tag of -1 is ignored.
    ''' </summary>
    Private Sub trvLivelli_BeforeCheck(sender As Object, e As DevComponents.AdvTree.AdvTreeCellBeforeCheckEventArgs) Handles trvLivelli.BeforeCheck
        On Error Resume Next
        Dim pLiv As Integer
        If e.Action = DevComponents.AdvTree.eTreeAction.Code Then Exit Sub
        pLiv = e.Cell.Parent.Tag
        If pLiv = -1 Then Exit Sub
        If pLiv = Livelli_LivelloCorrente Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Stores a user check change as the level's DisegnaInBackGround flag and asks the host to
    ''' redraw. Code-originated changes are skipped so that restyling the tree does not write the
    ''' flags back.
    ''' </summary>
    Private Sub trvLivelli_AfterCheck(sender As Object, e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles trvLivelli.AfterCheck
        On Error Resume Next
        Dim pLiv As Integer
        If e.Action = DevComponents.AdvTree.eTreeAction.Code Then Exit Sub
        pLiv = e.Cell.Parent.Tag
        If pLiv = -1 Then Exit Sub
        ClGlobal.edificio.Livelli(pLiv).DisegnaInBackGround = e.Cell.Checked
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub


    ''' <summary>
    ''' The expanded or collapsed state is kept in Aperto, so New_Load can restore it when the tree
    ''' is rebuilt.
    ''' </summary>
    Private Sub trvLivelli_AfterCollapse(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles trvLivelli.AfterCollapse
        On Error Resume Next
        Dim pLiv As Integer
        pLiv = e.Node.Tag
        If pLiv = -1 Then Exit Sub
        ClGlobal.edificio.Livelli(pLiv).Aperto = False
    End Sub

    Private Sub trvLivelli_AfterExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles trvLivelli.AfterExpand
        On Error Resume Next
        Dim pLiv As Integer
        pLiv = e.Node.Tag
        If pLiv = -1 Then Exit Sub
        ClGlobal.edificio.Livelli(pLiv).Aperto = True
    End Sub

    ''' <summary>
    ''' Only cells of top-level level nodes can be edited; edits on ceiling and floor rows are
    ''' cancelled before they start.
    ''' </summary>
    Private Sub trvLivelli_BeforeCellEdit(sender As Object, e As DevComponents.AdvTree.CellEditEventArgs) Handles trvLivelli.BeforeCellEdit
        If e.Cell.Parent IsNot Nothing Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Applies an in-place edit to the selected level, choosing the field by the edited cell's Tag
    ''' (1000 for hNetta, 2000 for hPav, 3000 for hSof, 4000 for Quota, which is ignored). The last
    ''' level in the collection, shown as the first row, is skipped.
    ''' </summary>
    Private Sub trvLivelli_AfterCellEditComplete(sender As Object, e As DevComponents.AdvTree.CellEditEventArgs) Handles trvLivelli.AfterCellEditComplete
        On Error Resume Next
        Dim liv As Edificio.Livello
        Dim pLiv As Integer = GetLivelloSelezionato()
        If pLiv = -1 Then Exit Sub
        If pLiv = ClGlobal.edificio.Livelli.Count - 1 Then Exit Sub ' posso editare solo quelli sotto l'ultimo

        liv = ClGlobal.edificio.Livelli(pLiv)
        ' Every edit, including one on the name column, must be non-empty and numeric, otherwise
        ' it is cancelled and the level keeps its values.
        If e.NewText = "" OrElse Not IsNumeric(e.NewText) Then
            e.Cancel = True
            Exit Sub
        End If

        ' The sign is dropped, so entering -2.7 stores 2.7. A net height of 0 is rejected and
        ' keeps the old value, while the floor and ceiling values accept 0.
        Dim pVal As Double = Math.Abs(CDbl(e.NewText))
        Select Case e.Cell.Tag
            Case Is < 1000
                liv.Nome = e.NewText
            Case 1000
                If pVal > 0 Then liv.hNetta = pVal
            Case 2000
                liv.hPav = pVal
            Case 3000
                liv.hSof = pVal
            Case 4000
                ' quota: non faccio nulla
        End Select
        ' Armonizza receives the level's index together with its current floor and ceiling values
        ' and directions, and the tree is rebuilt to show the result. No event is raised here.
        ClGlobal.edificio.Armonizza(pLiv, liv.hSof, liv.hPav, liv.PavDove, liv.SofDove)
        New_Load()
    End Sub


    Private Sub txtTrova_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTrova.KeyDown
        ' Pressing Enter in the search box only reloads the list.
        If e.KeyCode = Windows.Forms.Keys.Enter Then New_Load()
    End Sub


    Private Sub trvLivelli_NodeDoubleClick(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles trvLivelli.NodeDoubleClick
        Edificio_CambiaLivello()
    End Sub

    Private Sub btnEdificio_Nuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnEdificio_Nuovo.Click
        Edificio_NuovoLivello()
    End Sub

    Private Sub btnEdificio_Refresh_Click(sender As System.Object, e As System.EventArgs) Handles btnEdificio_Refresh.Click
        New_Load()
    End Sub

    Private Sub btnEdificio_Modifica_Click(sender As System.Object, e As System.EventArgs) Handles btnEdificio_Modifica.Click
        Edificio_ModificaLivello()
    End Sub

    ''' <summary>
    ''' Toggles the lock flag of the selected level and restyles the nodes without rebuilding the
    ''' tree.
    ''' </summary>
    Private Sub btnEdificio_Blocca_Click(sender As System.Object, e As System.EventArgs) Handles btnEdificio_Blocca.Click
        On Error Resume Next
        Dim pLiv As Integer = GetLivelloSelezionato()
        If pLiv = -1 Then Exit Sub
        ClGlobal.edificio.Livelli(pLiv).Bloccato = Not ClGlobal.edificio.Livelli(pLiv).Bloccato
        AggiornaIconaLivelloCorrente()
    End Sub

    Private Sub btnEdificio_Duplica_Click(sender As System.Object, e As System.EventArgs) Handles btnEdificio_Duplica.Click
        Edificio_DuplicaLivello()
    End Sub

    Private Sub btnEdificio_Elimina_Click(sender As System.Object, e As System.EventArgs) Handles btnEdificio_Elimina.Click
        Edificio_EliminaLivello()
    End Sub

    ''' <summary>
    ''' Moves the selected level one index higher, meaning one place up in the building and one row
    ''' up in the list. The button is disabled for the duration to block repeated clicks, and each
    ''' exit path enables it again. The last index cannot move up. Example: with 4 levels and index
    ''' 1 selected, the clone is reinserted at index 2.
    ''' </summary>
    Private Sub btnSu_Click(sender As System.Object, e As System.EventArgs) Handles btnSu.Click
        On Error Resume Next
        Dim pPos As Integer
        Dim pLiv As Edificio.Livello
        btnSu.Enabled = False
        pPos = GetLivelloSelezionato()
        If pPos = -1 Then
            btnSu.Enabled = True
            Exit Sub
        End If
        If pPos = ClGlobal.edificio.Livelli.Count - 1 Then
            btnSu.Enabled = True
            Exit Sub
        End If

        pLiv = ClGlobal.edificio.Livelli(pPos).Clone2
        ClGlobal.edificio.Livelli.RemoveAt(pPos)
        ClGlobal.edificio.Livelli.Insert(pPos + 1, pLiv)
        ClGlobal.edificio.RicalcolaQuote()
        New_Load()
        RaiseEvent Aggiorna(Me, New EventArgs)
        RaiseEvent CambiaLivello(Me, New EventoLivello(Archivi.ClGlobal.edificio.Livelli.IndexOf(pLiv)))
        btnSu.Enabled = True
    End Sub

    ''' <summary>
    ''' Moves the selected level one index lower. The `&lt;= 0` check covers both no selection (-1)
    ''' and the bottom level (0). Example: index 2 becomes index 1, and the level that was at 1
    ''' moves to 2.
    ''' </summary>
    Private Sub btnGiu_Click(sender As System.Object, e As System.EventArgs) Handles btnGiu.Click
        On Error Resume Next
        Dim pPos As Integer
        Dim pLiv As Edificio.Livello
        btnGiu.Enabled = False
        pPos = GetLivelloSelezionato()
        If pPos <= 0 Then
            btnGiu.Enabled = True
            Exit Sub
        End If
        pLiv = ClGlobal.edificio.Livelli(pPos).Clone2

        ClGlobal.edificio.Livelli.RemoveAt(pPos)
        ClGlobal.edificio.Livelli.Insert(pPos - 1, pLiv)
        ClGlobal.edificio.RicalcolaQuote()
        New_Load()
        RaiseEvent Aggiorna(Me, New EventArgs)
        RaiseEvent CambiaLivello(Me, New EventoLivello(Archivi.ClGlobal.edificio.Livelli.IndexOf(pLiv)))
        btnGiu.Enabled = True
    End Sub

#End Region

#Region "Codice form"

    ''' <summary>
    ''' One-time visual setup of the toolbar, the tree and the node styles.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiatta

        btnSu.Image = Archivi.My.Resources.Resources.sposta_su_16
        btnGiu.Image = Archivi.My.Resources.Resources.sposta_giu_16
        btnEdificio_Blocca.Visible = False
        ' Double-clicking a node is used to make its level current, so it must not also expand or
        ' collapse the node.
        trvLivelli.DoubleClickTogglesNode = False
        trvLivelli.ShowToolTips = True
        trvLivelli.HideSelection = False
        helper.advTree_SistemaColori(trvLivelli, True, False, 3)
        trvLivelli.ExpandWidth = 12

        pStileNormale = New DevComponents.DotNetBar.ElementStyle
        pStileNormale.Font = New Font("segoe ui", 10, FontStyle.Regular)
        pStileNormale.TextColor = Color.Gray

        pStileSelezionato = New DevComponents.DotNetBar.ElementStyle
        pStileSelezionato.Font = New Font("segoe ui", 10, FontStyle.Bold)
        pStileSelezionato.TextColor = Color.Black

        pStileNumero = New DevComponents.DotNetBar.ElementStyle
        pStileNumero.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from Livelli. A GUID passed in wins over the GUID of the node
    ''' selected before the rebuild; selection is restored by GUID because indices may have shifted.
    ''' </summary>
    Public Sub New_Load(Optional GUIDDaSelezionare As String = "")
        ' carica i livelli e li disegna alle corrette quote
        On Error Resume Next
        Dim pCerca As String = txtTrova.Text
        Dim pGUID As String = ""
        If trvLivelli.SelectedNode IsNot Nothing Then
            pGUID = trvLivelli.SelectedNode.Name
        End If
        If GUIDDaSelezionare <> "" Then pGUID = GUIDDaSelezionare


        ' Repainting is suspended while all nodes are disposed and recreated, and resumed by
        ' EndUpdate at the end.
        trvLivelli.BeginUpdate()
        trvLivelli.ClearAndDisposeAllNodes()

        Dim node As DevComponents.AdvTree.Node

        ' The loop runs from the last index down, so the highest level is the first row. With 3
        ' levels the rows are tagged 2, 1, 0 from top to bottom.
        For i As Integer = ClGlobal.edificio.Livelli.Count - 1 To 0 Step -1
            Dim Livello = ClGlobal.edificio.Livelli(i)
            node = New DevComponents.AdvTree.Node(Livello.Nome)

            ' The Tag is the index used by every handler, and the Name is the GUID used to find
            ' the node again after a rebuild.
            node.Tag = i
            node.Name = Livello.GUID
            node.Tooltip = Livello.Nome

            If i = Livelli_LivelloCorrente Then ' se e' il livello come selezionato cambia icona
                node.Style = pStileSelezionato
            Else
                node.Style = pStileNormale
            End If

            ' Four numeric cells formatted with two decimals. Their Tags 1000 to 4000 are the keys
            ' AfterCellEditComplete switches on, so the Tags and that Select Case must stay in
            ' step.
            node.Cells.Add(New DevComponents.AdvTree.Cell(Livello.hNetta.ToString("N2")))
            node.Cells(node.Cells.Count - 1).StyleNormal = pStileNumero
            node.Cells(node.Cells.Count - 1).Tag = 1000

            node.Cells.Add(New DevComponents.AdvTree.Cell(Livello.hPav.ToString("N2")))
            node.Cells(node.Cells.Count - 1).StyleNormal = pStileNumero
            node.Cells(node.Cells.Count - 1).Tag = 2000

            node.Cells.Add(New DevComponents.AdvTree.Cell(Livello.hSof.ToString("N2")))
            node.Cells(node.Cells.Count - 1).StyleNormal = pStileNumero
            node.Cells(node.Cells.Count - 1).Tag = 3000

            node.Cells.Add(New DevComponents.AdvTree.Cell(Livello.Quota.ToString("N2")))
            node.Cells(node.Cells.Count - 1).StyleNormal = pStileNumero
            node.Cells(node.Cells.Count - 1).Tag = 4000

            ' Child-row columns: the first is as wide as the tree's first column and the second
            ' takes the rest of the control's width.
            node.NodesColumns.Clear()
            node.NodesColumnsHeaderVisible = False
            Dim H1 As New DevComponents.AdvTree.ColumnHeader(My.Resources.struttura)
            H1.Width.Absolute = trvLivelli.Columns(0).Width.Absolute
            node.NodesColumns.Add(H1)

            H1 = New DevComponents.AdvTree.ColumnHeader(My.Resources.Disperde_verso)
            H1.Width.Absolute = trvLivelli.Width - trvLivelli.Columns(0).Width.Absolute
            node.NodesColumns.Add(H1)

            ' Ceiling and floor child rows show where each surface disperses to. They copy the
            ' parent's GUID and Tag, so handlers reading the Tag of a child act on the parent
            ' level.
            Dim nS As New DevComponents.AdvTree.Node(My.Resources.Soffitto)
            nS.Cells.Add(New DevComponents.AdvTree.Cell(Decodifica(False, Livello.SofDove)))

            Dim nP As New DevComponents.AdvTree.Node(My.Resources.pavimento)
            nP.Cells.Add(New DevComponents.AdvTree.Cell(Decodifica(False, Livello.PavDove)))

            nS.Name = Livello.GUID
            nS.Tag = i
            nP.Name = Livello.GUID
            nP.Tag = i

            node.Nodes.Add(nS)
            node.Nodes.Add(nP)


            ' The current level is always checked; other levels show their DisegnaInBackGround
            ' flag.
            node.Expanded = Livello.Aperto
            node.CheckBoxVisible = True
            If i = Livelli_LivelloCorrente Then
                node.Checked = True
            Else
                node.Checked = Livello.DisegnaInBackGround
            End If

            trvLivelli.Nodes.Add(node)
        Next
        ' When no node matches the remembered GUID, the first row, which is the highest level,
        ' becomes selected.
        If pGUID <> "" Then trvLivelli.SelectedNode = trvLivelli.FindNodeByName(pGUID)
        If Not trvLivelli.SelectedNode Is Nothing Then
            trvLivelli.SelectedNode.EnsureVisible()
        Else
            trvLivelli.SelectedNode = trvLivelli.Nodes(0)
        End If
        trvLivelli.EndUpdate()
    End Sub


    ''' <summary>
    ''' Maps a dispersion code from 0 to 5 to an arrow followed by a localized label; any other code
    ''' returns an empty string.
    ''' </summary>
    Private Function Decodifica(pavimento As Boolean, numero As Integer) As String
        On Error Resume Next
        Decodifica = ""
        Select Case numero
            Case 0
                Decodifica = "→ " & My.Resources.disp_esterno
            Case 1
                Decodifica = "→ " & My.Resources.disp_terreno
            Case 2
                Decodifica = "→ " & My.Resources.disp_znr
            Case 3
                Decodifica = "→ " & My.Resources.disp_app_altro
            Case 4
                Decodifica = "→ " & My.Resources.disp_app_stesso
            Case 5
                Decodifica = "→ " & My.Resources.disp_interno
        End Select
    End Function

    ''' <summary>
    ''' Loads the tree if it is empty, then selects the top-level node whose Tag equals the current
    ''' level and scrolls it into view. Only top-level nodes are scanned.
    ''' </summary>
    Private Sub SelezionaLivelloInElenco()
        On Error Resume Next
        Dim liv As DevComponents.AdvTree.Node
        trvLivelli.BeginUpdate()
        If trvLivelli.Nodes.Count = 0 Then New_Load()
        trvLivelli.SelectedNode = Nothing
        For i = 0 To trvLivelli.Nodes.Count - 1
            liv = trvLivelli.Nodes(i)
            If liv.Tag = Me.Livelli_LivelloCorrente Then
                trvLivelli.SelectedNode = liv
            End If
        Next
        If trvLivelli.SelectedNode IsNot Nothing Then trvLivelli.SelectedNode.EnsureVisible()
        trvLivelli.EndUpdate()
    End Sub

    ''' <summary>
    ''' Reapplies the check state and style of each top-level node without rebuilding the tree. The
    ''' current level is checked and bold, and the other levels are gray and checked according to
    ''' DisegnaInBackGround. It reads each level by the node's Tag, so it relies on the tree
    ''' matching the current order.
    ''' </summary>
    Private Sub AggiornaIconaLivelloCorrente()
        On Error Resume Next
        trvLivelli.BeginUpdate()
        Dim liv As DevComponents.AdvTree.Node
        Dim pLivne As Integer
        Dim pLiv As Edificio.Livello
        For i = 0 To trvLivelli.Nodes.Count - 1
            liv = trvLivelli.Nodes(i)
            pLivne = liv.Tag
            pLiv = ClGlobal.edificio.Livelli(pLivne)
            If pLivne = Livelli_LivelloCorrente Then
                liv.Checked = True
            Else
                liv.Checked = pLiv.DisegnaInBackGround
            End If
            If liv.Tag = Me.Livelli_LivelloCorrente Then
                liv.Style = pStileSelezionato
            Else
                liv.Style = pStileNormale
            End If
        Next
        trvLivelli.EndUpdate()
    End Sub
#End Region

#Region "Gestione livello"
    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

    ''' <summary>
    ''' Returns the selected node's Tag, which is a level index (the parent's index for a child
    ''' row), or -1 when nothing is selected.
    ''' </summary>
    Private Function GetLivelloSelezionato() As Integer
        On Error Resume Next
        If trvLivelli.SelectedNode Is Nothing Then Return -1
        GetLivelloSelezionato = trvLivelli.SelectedNode.Tag

    End Function

    ''' <summary>
    ''' Elimina il livello selezionato
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Edificio_EliminaLivello()
        On Error Resume Next
        ' The building must keep at least one level, so deleting the only one is refused with a
        ' message.
        If ClGlobal.edificio.Livelli.Count = 1 Then
            MsgBox(My.Resources.Non_posso_eliminare_l_unico_li, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim pLiv As Integer = GetLivelloSelezionato()
        If pLiv = -1 Then Exit Sub
        If MsgBox(My.Resources.Elimino_il_livello & ClGlobal.edificio.Livelli(pLiv).Nome & "] ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        Dim lvlOggetti As List(Of Archivi.clClasseBase)
        ' In plant mode, every object in ClGlobal.impi.collOggetti whose drawing instance belongs
        ' to the level's name is removed. The scan restarts from index 0 after each removal and
        ' stops when it reaches the end or the collection is empty.
        If OttimizzaPerImpianti Then
            lvlOggetti = New List(Of Archivi.clClasseBase)
            Dim pNome As String = ClGlobal.edificio.Livelli(pLiv).Nome
            Dim i = 0
            Do
                If ClGlobal.impi.collOggetti(i).istanzaDisegno.Livello = pNome Then
                    ClGlobal.impi.collOggetti.RemoveAt(i)
                    i = 0
                Else
                    i = i + 1
                End If

            Loop Until i >= ClGlobal.impi.collOggetti.Count Or ClGlobal.impi.collOggetti.Count = 0
        End If
        ' Chooses the index to report after deletion. Removing the last (top) level reports the
        ' one below it; otherwise the same index is reported, which then holds the level that was
        ' above. Example: with 4 levels, deleting 3 reports 2 and deleting 1 reports 1.
        Dim pPosSel As Integer
        If ClGlobal.edificio.Livelli.Count = 1 Then
            pPosSel = 0
        Else
            If ClGlobal.edificio.Livelli.Count - 1 = pLiv Then
                pPosSel = pLiv - 1
            Else
                pPosSel = pLiv
            End If

        End If

        ClGlobal.edificio.Livelli.RemoveAt(pLiv)
        New_Load()
        RaiseEvent Aggiorna(Me, New EventArgs)
        RaiseEvent CambiaLivello(Me, New EventoLivello(pPosSel))
    End Sub

    ''' <summary>
    ''' Apre la form per creare un nuovo livello "sotto" il livello selezionato
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Edificio_NuovoLivello()
        ' With no selection, the new level is positioned relative to the top level.
        On Error Resume Next
        Dim pLiv As Integer = GetLivelloSelezionato()
        If pLiv = -1 Then pLiv = ClGlobal.edificio.Livelli.Count - 1

        Dim nLiv As New Edificio.Livello

        ' assegno le quote iniziali come ultime utilizzate
        nLiv.hNetta = My.Settings.AtezzaMedia
        ' The net height is copied from the top level, and the settings value is used only when
        ' the collection is empty. The floor thickness takes the top level's ceiling value rounded
        ' to two decimals through "0.00". The floor direction copies the top level's ceiling
        ' direction.
        If ClGlobal.edificio.Livelli.Count > 0 Then nLiv.hNetta = ClGlobal.edificio.Livelli(ClGlobal.edificio.Livelli.Count - 1).hNetta
        nLiv.hPav = ClGlobal.edificio.Livelli(ClGlobal.edificio.Livelli.Count - 1).hSof.ToString("0.00")
        nLiv.hSof = My.Settings.AltezzaSof

        nLiv.Nome = ClGlobal.edificio.Livelli.GetNomeNuovo("")
        nLiv.PavDove = ClGlobal.edificio.Livelli(ClGlobal.edificio.Livelli.Count - 1).SofDove

        ' The starting elevation is level 0's Quota plus hNetta + hSof of every level. Example: a
        ' base of 0 and two levels of 2.70 + 0.30 each give 6.00.
        Dim pQuota As Double = ClGlobal.edificio.Livelli(0).Quota
        For Each livelloEPrecedenti In ClGlobal.edificio.Livelli
            pQuota += livelloEPrecedenti.hNetta + livelloEPrecedenti.hSof
        Next
        nLiv.Quota = pQuota

        Dim frmLivNuovo As New frmEdificio_Livello(OttimizzaPerImpianti)
        frmLivNuovo.Impianto = ClGlobal.impi
        frmLivNuovo.Edificio = ClGlobal.edificio
        frmLivNuovo.Livello = nLiv
        frmLivNuovo.Livello_Corrente = pLiv
        ' After OK the form decides the placement: Ultimo appends the level, otherwise it is
        ' inserted at Posizione. The tree is then reloaded with the new level's GUID selected.
        If frmLivNuovo.ShowDialog = DialogResult.OK Then
            If frmLivNuovo.Ultimo Then
                ClGlobal.edificio.Livelli.Add(nLiv)
            Else
                ClGlobal.edificio.Livelli.Insert(frmLivNuovo.Posizione, nLiv)
            End If
            ' When the level is not inserted at position 0 and elevations are not free,
            ' obstructions are removed from its structures before the elevations are recomputed.
            If frmLivNuovo.Posizione > 0 AndAlso Not ClGlobal.edificio.QuoteLibere Then nLiv.Strutture.EliminaOstruzioni()
            ClGlobal.edificio.SettaQuotaZero(nLiv)
            ClGlobal.edificio.RicalcolaQuote()
            New_Load(nLiv.GUID)
            RaiseEvent Aggiorna(Me, New EventArgs)
            RaiseEvent CambiaLivello(Me, New EventoLivello(ClGlobal.edificio.Livelli.IndexOf(nLiv)))
        End If
        ' The form is disposed whether the dialog was confirmed or cancelled.
        frmLivNuovo.Dispose()
    End Sub


    ''' <summary>
    ''' Same defaults and insertion flow as a new level. The only difference is that the dialog
    ''' opens with the copy-background and copy-structures options already ticked, and the copying
    ''' itself is left to the form.
    ''' </summary>
    Private Sub Edificio_DuplicaLivello()
        On Error Resume Next
        Dim pLiv As Integer = GetLivelloSelezionato()
        If pLiv = -1 Then Exit Sub
        Dim nLiv As New Edificio.Livello

        nLiv.hNetta = My.Settings.AtezzaMedia
        If ClGlobal.edificio.Livelli.Count > 0 Then nLiv.hNetta = ClGlobal.edificio.Livelli(ClGlobal.edificio.Livelli.Count - 1).hNetta
        nLiv.hPav = ClGlobal.edificio.Livelli(ClGlobal.edificio.Livelli.Count - 1).hSof.ToString("0.00")
        nLiv.hSof = My.Settings.AltezzaSof
        nLiv.Nome = ClGlobal.edificio.Livelli.GetNomeNuovo("")

        nLiv.PavDove = ClGlobal.edificio.Livelli(ClGlobal.edificio.Livelli.Count - 1).SofDove

        Dim pQuota As Double = ClGlobal.edificio.Livelli(0).Quota
        For Each livelloEPrecedenti In ClGlobal.edificio.Livelli
            pQuota += livelloEPrecedenti.hNetta + livelloEPrecedenti.hSof
        Next
        nLiv.Quota = pQuota

        Dim frmLivNuovo As New frmEdificio_Livello(OttimizzaPerImpianti)
        frmLivNuovo.Impianto = ClGlobal.impi
        frmLivNuovo.Edificio = ClGlobal.edificio
        frmLivNuovo.Livello = nLiv
        frmLivNuovo.Livello_Corrente = pLiv
        frmLivNuovo.chkCopiaSfondo.Checked = True
        frmLivNuovo.chkCopiaStrutture.Checked = True
        If frmLivNuovo.ShowDialog = DialogResult.OK Then
            If frmLivNuovo.Ultimo Then
                ClGlobal.edificio.Livelli.Add(nLiv)
            Else
                ClGlobal.edificio.Livelli.Insert(frmLivNuovo.Posizione, nLiv)
            End If
            If frmLivNuovo.Posizione > 0 AndAlso Not ClGlobal.edificio.QuoteLibere Then nLiv.Strutture.EliminaOstruzioni()
            ClGlobal.edificio.SettaQuotaZero(nLiv)
            ClGlobal.edificio.RicalcolaQuote()
            New_Load(nLiv.GUID)
            RaiseEvent Aggiorna(Me, New EventArgs)
            RaiseEvent CambiaLivello(Me, New EventoLivello(ClGlobal.edificio.Livelli.IndexOf(nLiv)))
        End If
        frmLivNuovo.Dispose()

    End Sub


    ''' <summary>
    ''' Richiama la form di modifica parametri del livello corrente
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Edificio_ModificaLivello()
        ' Edits the existing Livello instance in place, because the form receives the object from
        ' the collection rather than a new one.
        On Error Resume Next
        If trvLivelli.Nodes.Count = 0 Then New_Load()
        Dim pLiv As Integer = GetLivelloSelezionato()
        If pLiv = -1 Then Exit Sub
        Dim pGUID As String = ClGlobal.edificio.Livelli(pLiv).Nome

        Dim HImp As Single
        Dim OffsetMR As Single = Nothing

        Dim dMR As Double = Nothing
        ' HImp is read before the dialog opens, so SistemaPontiTermiciVerticali later receives the
        ' pre-edit value together with the level index.
        HImp = ClGlobal.edificio.GetHimp(pLiv, OffsetMR, dMR)

        Dim frmLivNuovo As New frmEdificio_Livello(OttimizzaPerImpianti)
        frmLivNuovo.InModifica = True
        frmLivNuovo.Edificio = ClGlobal.edificio
        frmLivNuovo.Livello = ClGlobal.edificio.Livelli(pLiv)
        frmLivNuovo.Livello_Corrente = pLiv
        ' Only Aggiorna is raised, because editing a level does not change its index.
        If frmLivNuovo.ShowDialog = DialogResult.OK Then
            ClGlobal.edificio.SettaQuotaZero(frmLivNuovo.Livello)
            ClGlobal.edificio.RicalcolaQuote()
            ClGlobal.edificio.SistemaPontiTermiciVerticali(pLiv, HImp)
            New_Load()
            RaiseEvent Aggiorna(Me, New EventArgs)
        End If
        frmLivNuovo.Dispose()
    End Sub

    ''' <summary>
    ''' Only asks the host to switch level; it does not set Livelli_LivelloCorrente itself.
    ''' </summary>
    Private Sub Edificio_CambiaLivello()
        On Error Resume Next
        Dim pLiv As Integer = GetLivelloSelezionato()
        If pLiv = -1 Then Exit Sub
        RaiseEvent CambiaLivello(Me, New EventoLivello(pLiv))
    End Sub

    ''' <summary>
    ''' Clones every level into a SortedDictionary keyed by Quota and adds the clones in ascending
    ''' elevation order. Two levels with the same Quota make the Add call throw, since the
    ''' dictionary keys must be unique and this method has no error suppression.
    ''' </summary>
    Private Sub riordinaLivelli()
        ' doppia
        Dim riodinativ As New SortedDictionary(Of Double, Edificio.Livello)
        For yliv As Integer = 0 To ClGlobal.edificio.Livelli.Count - 1
            riodinativ.Add(ClGlobal.edificio.Livelli(yliv).Quota, ClGlobal.edificio.Livelli(yliv).Clone2)
        Next
        ClGlobal.edificio.Livelli.AddRange(riodinativ.Values)
        ClGlobal.edificio.RicalcolaQuote()
        New_Load()
    End Sub
#End Region


End Class
End Namespace
