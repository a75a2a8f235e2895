' Keeps a set of paragraphs keyed by integer ID, reads and writes them as one "|"-separated
' string, and shows them in a tree grouped by each paragraph's backslash-separated Percorso. The
' dictionary _paragrafi holds the data. FillLista rebuilds the tree from it, and a delete prunes
' the tree in place. Each paragraph node carries its ID in Name, so selection, edit and delete can
' look the paragraph back up. Path nodes are created on demand by GetNodoParent and
' CreaNodoRicorsivo, and the toolbar buttons open the edit dialog, change the dictionary, refresh
' the tree and raise ParagrafoChanged.
Imports RensaTra.HelperUserControl

Namespace Paragrafo
Public Class UcParagrafi

#Region "Variabili"
    ''' <summary>
    ''' Last line of the description box, placed under the description by SetDescrizione as a hint
    ''' that the box is clickable.
    ''' </summary>
    Private Const TIP_DESCRIZIONE As String = "(Clicca per accedere al documento collegato)"
    Private Const TOOLTIP_DESCRIZIONE As String = "Clicca per aprire il documento: {0}"
    ''' <summary>
    ''' Separator between serialized paragraphs in the string handled by SetListaParagrafi and
    ''' GetListaParagrafi.
    ''' </summary>
    Private Const SEPARATORE_JSON As String = "|"

    ''' <summary>
    ''' Stored in each TreeNode.Tag to tell path nodes from paragraph nodes; the selection and
    ''' button handlers act only on Paragrafo nodes.
    ''' </summary>
    Private Enum TagNodo
        Percorso
        Paragrafo
    End Enum
    ''' <summary>
    ''' Paragraphs by ID; the key is always the paragraph's own ID, and paragraph node names in the
    ''' tree are this key as text.
    ''' </summary>
    Private _paragrafi As Generic.Dictionary(Of Integer, Paragrafo)
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised after an add, edit or delete made through the toolbar; SetListaParagrafi and
    ''' ClearListaParagrafi do not raise it.
    ''' </summary>
    Public Event ParagrafoChanged As EventHandler
#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()

        _paragrafi = New Generic.Dictionary(Of Integer, Paragrafo)
        lblNome.Text = ""
        txtDescrizione.Text = ""
        ToolTip.Active = False
        btnElimina.Enabled = False
        btnModifica.Enabled = False

        ' The toolbar setup runs only outside the designer.
        If Me.DesignMode = False Then
            InitToolBar()
        End If
    End Sub
#End Region

#Region "Public"
    ''' <summary>
    ''' Resets data, tree, search text and detail panel together, so no selection is left pointing
    ''' to a removed ID.
    ''' </summary>
    Public Sub ClearListaParagrafi()
        _paragrafi.Clear()
        ListParagrafi.BeginUpdate()
        ListParagrafi.Nodes.Clear()
        ListParagrafi.EndUpdate()
        lblNome.Text = ""
        txtDescrizione.Text = ""
        TextBoxRicerca.Text = ""
        ToolTip.Active = False
        btnElimina.Enabled = False
        btnModifica.Enabled = False
    End Sub
    ''' <summary>
    ''' Replaces the whole list: it clears first, then loads each non-empty piece, so a trailing
    ''' separator or an empty string adds no paragraph. Dictionary.Add throws if two pieces carry
    ''' the same ID.
    ''' </summary>
    Public Sub SetListaParagrafi(ByVal text As String)
        Me.ClearListaParagrafi()
        If String.IsNullOrEmpty(text) Then Exit Sub
        Dim table() As String = text.Split(SEPARATORE_JSON)
        For Each item In table
            If String.IsNullOrEmpty(item) Then Continue For
            Dim p As Paragrafo = Paragrafo.Deserialize(item)
            _paragrafi.Add(p.ID, p)
        Next
        Me.FillLista()
    End Sub

    ''' <summary>
    ''' Returns an empty string for no paragraphs and the bare serialized paragraph for one, with no
    ''' separator.
    ''' </summary>
    Public Function GetListaParagrafi() As String
        If _paragrafi.Count = 0 Then Return ""
        If _paragrafi.Count = 1 Then Return _paragrafi.Values(0).Serialize
        ' The array has Count+1 slots and the last stays Nothing, so two paragraphs give "a|b|",
        ' which SetListaParagrafi reads back as two items because it skips empty pieces.
        Dim table(_paragrafi.Count) As String
        Dim i As Integer = 0
        For Each p As Paragrafo In _paragrafi.Values
            table(i) = p.Serialize
            i += 1
        Next
        Return String.Join(SEPARATORE_JSON, table)
    End Function
#End Region

#Region "Private"
    Private Sub InitToolBar()
        HelperDevComponent.InitRibbonBar(BarEdit)
        HelperDevComponent.SetToolTip(btnNuovo, My.Resources.Aggiunge_un_nuovo_paragrafo_al0)
        HelperDevComponent.SetToolTip(btnModifica, My.Resources.Modifica_il_paragrafo_selezion0)
        HelperDevComponent.SetToolTip(btnElimina, My.Resources.Elimina_il_paragrafo_seleziona0)

        HelperDevComponent.InitRibbonBar(barRicerca)
        TextBoxRicerca.BackColor = Color.White
        TextBoxRicerca.ButtonCustom.Image = ImageList.Images(3)
    End Sub
    ''' <summary>
    ''' Rebuilds the full tree from _paragrafi in Percorso order, so path nodes are created in
    ''' sorted order, then selects the first root node and collapses everything.
    ''' </summary>
    Private Sub FillLista()
        ' With no paragraphs it returns before clearing, leaving the tree as it is.
        If _paragrafi.Count = 0 Then Exit Sub
        ListParagrafi.BeginUpdate()
        ListParagrafi.Nodes.Clear()
        For Each key As Integer In GetOrderedDict()
            Dim paragrafo As Paragrafo = _paragrafi(key)
            Dim parent As TreeNode = GetNodoParent(paragrafo.Percorso)
            Dim node As New TreeNode
            node.Text = paragrafo.Nome
            ' The integer ID becomes the node key as text; AfterSelect and the button handlers
            ' read it back to index _paragrafi.
            node.Name = paragrafo.ID
            node.Tag = TagNodo.Paragrafo
            parent.Nodes.Add(node)
        Next
        If ListParagrafi.Nodes.Count > 0 Then
            ListParagrafi.SelectedNode = ListParagrafi.Nodes(0)
            ListParagrafi.Nodes(0).EnsureVisible()
        End If
        ListParagrafi.CollapseAll()
        ListParagrafi.EndUpdate()
    End Sub
    ''' <summary>
    ''' Shows only the given paragraphs (the search result) fully expanded and selects the first
    ''' leaf; an empty set clears the tree and the detail panel.
    ''' </summary>
    Private Sub FillLista(ByVal paragrafi As Generic.Dictionary(Of Integer, Paragrafo))
        ListParagrafi.BeginUpdate()
        ListParagrafi.Nodes.Clear()

        If paragrafi.Count = 0 Then
            lblNome.Text = ""
            txtDescrizione.Text = ""
            ToolTip.Active = False
            btnElimina.Enabled = False
            btnModifica.Enabled = False
        Else
            For Each paragrafo As Paragrafo In paragrafi.Values
                Dim parent As TreeNode = GetNodoParent(paragrafo.Percorso)
                Dim node As New TreeNode
                node.Text = paragrafo.Nome
                node.Name = paragrafo.ID
                node.Tag = TagNodo.Paragrafo
                parent.Nodes.Add(node)
            Next
            ListParagrafi.ExpandAll()
            ' Walks down first children until it reaches a node with none, e.g. root "A", then
            ' "A\B", then the first paragraph under it.
            Dim startNode As TreeNode = ListParagrafi.Nodes(0)
            Do While startNode.Nodes.Count > 0
                startNode = startNode.Nodes(0)
            Loop
            ListParagrafi.SelectedNode = startNode
            startNode.EnsureVisible()
        End If
        ListParagrafi.EndUpdate()
    End Sub

    ''' <summary>
    ''' Returns the tree node for a path, creating missing path nodes; a paragraph with Percorso
    ''' "A\B" goes under the node named "A\B".
    ''' </summary>
    Private Function GetNodoParent(ByVal percorso As String) As TreeNode
        ' Path nodes are named with their full path, so one Find across all levels locates them.
        Dim NodeES As TreeNode() = ListParagrafi.Nodes.Find(percorso, True)

        If NodeES Is Nothing OrElse NodeES.Length = 0 Then
            Dim p() As String = percorso.Split("\")
            Return CreaNodoRicorsivo(ListParagrafi.Nodes, p)
        Else
            Return NodeES(0)
        End If
    End Function
    ' Crea un nuovo nodo
    Private Function CreaNodoRicorsivo(ByRef collection As TreeNodeCollection, ByVal percorso As String(), Optional ByVal indice As Integer = 0) As TreeNode
        ' Builds or reuses one level per call: at indice i the key is the first i+1 segments
        ' joined with "\", and the deepest node, the one for the whole path, is returned. For
        ' {"A","B"}: "A" is found or created, then "A\B" under it, and the "A\B" node is returned.
        ' Past the last segment it returns Nothing, which tells the caller that its node is the
        ' deepest.
        If indice >= percorso.Length Then Return Nothing

        Dim p_parent(indice) As String
        Array.Copy(percorso, p_parent, indice + 1)
        Dim chiave_nodo As String = String.Join("\", p_parent)
        Dim NodeES As TreeNode() = collection.Find(chiave_nodo, True)
        If NodeES Is Nothing OrElse NodeES.Length = 0 Then
            Dim nodo As New TreeNode
            nodo.Tag = TagNodo.Percorso
            nodo.Name = chiave_nodo
            ' Node text is only this segment, while Name holds the whole path up to it.
            nodo.Text = percorso.GetValue(indice)
            nodo.NodeFont = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Bold)
            collection.Add(nodo)
            Dim old_node As TreeNode = CreaNodoRicorsivo(nodo.Nodes, percorso, indice + 1)
            If old_node Is Nothing Then
                Return nodo
            Else
                Return old_node
            End If
        Else
            Dim old_node As TreeNode = CreaNodoRicorsivo(NodeES(0).Nodes, percorso, indice + 1)
            If old_node Is Nothing Then
                Return NodeES(0)
            Else
                Return old_node
            End If
        End If
    End Function

    'Set Descrizione
    Private Sub SetDescrizione(ByVal data As Date, ByVal descrizione As String, ByVal link As String)
        ' Box layout: blank, date, blank, description, blank, click hint.
        txtDescrizione.Lines = {"", data.ToShortDateString, "", descrizione, "", TIP_DESCRIZIONE, Nothing}
        ToolTip.SetToolTip(txtDescrizione, String.Format(TOOLTIP_DESCRIZIONE, link))
        ToolTip.Active = True
    End Sub

    ''' <summary>
    ''' One past the highest key, or 1 when empty: keys {1, 4, 7} give 8. Gaps below the maximum are
    ''' not refilled, but deleting the highest ID lets it be reused.
    ''' </summary>
    Private Function GetNextID() As Integer
        If _paragrafi.Keys.Count = 0 Then Return 1
        Return _paragrafi.Keys.Max + 1
    End Function

    ''' <summary>
    ''' The ID is assigned here, overwriting any ID the dialog set; FillLista collapses the tree, so
    ''' EnsureVisible then expands the path to the new node.
    ''' </summary>
    Private Sub AddParagrafo(ByVal paragrafo As Paragrafo)
        paragrafo.ID = GetNextID()
        _paragrafi.Add(paragrafo.ID, paragrafo)
        FillLista()
        ' The ID is matched as the node's string key; the node exists because FillLista has just
        ' added every paragraph.
        Dim node As TreeNode = ListParagrafi.Nodes.Find(paragrafo.ID, True)(0)
        ListParagrafi.SelectedNode = node
        node.EnsureVisible()
    End Sub
    ''' <summary>
    ''' Removes just the one node and its emptied parents instead of rebuilding the tree; an unknown
    ''' key does nothing.
    ''' </summary>
    Private Sub DeleteParagrafo(ByVal key As Integer)
        If _paragrafi.ContainsKey(key) Then
            _paragrafi.Remove(key)
            DeleteNode(key)
        End If
    End Sub
    ''' <summary>
    ''' The new paragraph takes the old ID so its key and node name stay the same; the tree is
    ''' rebuilt because Percorso or Nome may have changed.
    ''' </summary>
    Private Sub EditParagrafo(ByVal vecchio As Paragrafo, ByVal nuovo As Paragrafo)
        nuovo.ID = vecchio.ID
        _paragrafi(vecchio.ID) = nuovo
        FillLista()
        Dim node As TreeNode = ListParagrafi.Nodes.Find(nuovo.ID, True)(0)
        ListParagrafi.SelectedNode = node
        node.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Expects a node named keyNode to exist; the parent is read before Remove because Remove
    ''' detaches the node.
    ''' </summary>
    Private Sub DeleteNode(ByVal keyNode As Integer)
        'Cancello il nodo
        ListParagrafi.BeginUpdate()
        Dim node As TreeNode = ListParagrafi.Nodes.Find(keyNode, True)(0)
        Dim nodeP As TreeNode = node.Parent
        node.Remove()
        'Cancello tutti i nodi parent che non hanno figlio
        DeleteParentNode(nodeP)
        ' After pruning, the first root node is selected again.
        If ListParagrafi.Nodes.Count > 0 Then
            ListParagrafi.SelectedNode = ListParagrafi.Nodes(0)
            ListParagrafi.Nodes(0).EnsureVisible()
        End If
        ListParagrafi.EndUpdate()
    End Sub
    ''' <summary>
    ''' Climbs from the given node and removes each path node left with no children, stopping at the
    ''' first one that still has some or above the root. Deleting the only paragraph under "A\B"
    ''' removes "A\B", then "A" if it holds nothing else.
    ''' </summary>
    Private Sub DeleteParentNode(ByRef NodeParent As TreeNode)
        If NodeParent Is Nothing Then Exit Sub
        If NodeParent.Nodes.Count = 0 Then
            Dim p As TreeNode = NodeParent.Parent
            NodeParent.Remove()
            DeleteParentNode(p)
        End If
    End Sub
    ''' <summary>
    ''' Matching is case-insensitive only because the KeyDown handler passes ricerca already
    ''' lower-cased; an empty string matches every paragraph. Matches are gathered in the Percorso
    ''' order of GetOrderedDict.
    ''' </summary>
    Private Sub Ricerca(ByVal ricerca As String)
        Dim dic As New Generic.Dictionary(Of Integer, Paragrafo)
        For Each key In GetOrderedDict()
            Dim p As Paragrafo = _paragrafi(key)
            If p.Nome.ToLower.Contains(ricerca) OrElse p.Descrizione.ToLower.Contains(ricerca) Then dic.Add(p.ID, p)
        Next
        FillLista(dic)
    End Sub

    ''' <summary>
    ''' IDs sorted by Percorso as a string, used by FillLista and Ricerca to add nodes in path
    ''' order.
    ''' </summary>
    Private Function GetOrderedDict() As List(Of Integer)
        Dim sortedList = From entry In _paragrafi.Values Order By entry.Percorso
        Dim sortedKeys = From item In sortedList Select item.ID
        Return sortedKeys.ToList
    End Function
#End Region

#Region "Event TreeNode"
    'Click sul nodo
    Private Sub ListParagrafi_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ListParagrafi.AfterSelect
        ' Path nodes have no paragraph, so the panel is cleared and edit and delete are disabled.
        If e.Node Is Nothing OrElse e.Node.Tag = TagNodo.Percorso Then
            lblNome.Text = ""
            txtDescrizione.Text = ""
            ToolTip.Active = False
            btnElimina.Enabled = False
            btnModifica.Enabled = False
        Else
            ' The node name is the ID as text, converted back to the Integer key.
            Dim p As Paragrafo = _paragrafi(e.Node.Name)
            lblNome.Text = p.Nome
            SetDescrizione(p.Data, p.Descrizione, p.Link)
            btnElimina.Enabled = True
            btnModifica.Enabled = True
        End If
    End Sub
#End Region

#Region "TextBox"
    Private Sub txtDescrizione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescrizione.Click
        ' Any error from the lookup or from Process.Start is ignored, so a link that cannot be
        ' opened does nothing.
        On Error Resume Next
        Dim node As TreeNode = ListParagrafi.SelectedNode
        If node Is Nothing OrElse node.Tag <> TagNodo.Paragrafo Then Exit Sub

        Dim paragrafo As Paragrafo = _paragrafi(node.Name)
        If paragrafo.Link <> "" Then System.Diagnostics.Process.Start(paragrafo.Link)
    End Sub
    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        Using f As New FormEditParagrafo
            ' AddParagrafo gives the returned paragraph a fresh ID.
            If f.ShowDialog = DialogResult.OK Then
                Me.AddParagrafo(f.Documento)
                RaiseEvent ParagrafoChanged(Me, EventArgs.Empty)
            End If
        End Using
    End Sub
    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        Dim node As TreeNode = ListParagrafi.SelectedNode
        If node Is Nothing OrElse node.Tag <> TagNodo.Paragrafo Then Exit Sub
        Dim vecchio As Paragrafo = _paragrafi(node.Name)
        Using f As New FormEditParagrafo(vecchio)
            ' The dialog starts from the current paragraph; nothing changes if it is cancelled or
            ' reports no changes.
            If f.ShowDialog = DialogResult.OK AndAlso f.HasChanges Then
                Me.EditParagrafo(vecchio, f.Documento)
                RaiseEvent ParagrafoChanged(Me, EventArgs.Empty)
            End If
        End Using
    End Sub
    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        Dim node As TreeNode = ListParagrafi.SelectedNode
        If node Is Nothing OrElse node.Tag <> TagNodo.Paragrafo Then Exit Sub
        ' Deletes without asking for confirmation.
        Me.DeleteParagrafo(node.Name)
        RaiseEvent ParagrafoChanged(Me, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Clears the search and restores the full, collapsed tree.
    ''' </summary>
    Private Sub TextBoxRicerca_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxRicerca.ButtonCustomClick
        TextBoxRicerca.Clear()
        FillLista()
    End Sub
    Private Sub TextBoxRicerca_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxRicerca.KeyDown
        ' The text is trimmed and lower-cased here, which Ricerca relies on.
        If e.KeyCode = Keys.Enter Then Me.Ricerca(TextBoxRicerca.Text.Trim.ToLower)
    End Sub
#End Region

End Class
End Namespace
