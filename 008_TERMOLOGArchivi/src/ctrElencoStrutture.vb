' A user control that lists opaque structures from a database as a two-level tree: category folder
' nodes at the top, each holding structure nodes that show a name and a formatted U value.
' Aggiorna rebuilds the tree through clCollezioneOpache using the current sort order, search text,
' favourites checkbox and CosaMostro type filter. It keeps expanded categories open and can select
' the record given in IDMateriale. Each structure node's Tag holds its id, negated for favourites,
' and its Name is "S" plus the id; the lookup, context-menu, favourite and property members all
' decode nodes this way. Mouse selection and SelezionaUnaStruttura raise Selected, after which
' Struttura loads the chosen record from nomeDB.
Imports System.Windows.Forms
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports System.ComponentModel

Public Class ctrElencoStrutture

    ''' <summary>
    ''' Values 0 to 5 follow the order of the entries added to cmbOrdina in initForm, so Ordine and
    ''' the combo's SelectedIndex convert directly into each other; Tipologia (6) has no combo entry
    ''' and no branch in Aggiorna, which then leaves ord at its default value.
    ''' </summary>
    Public Enum E_ORDINE
        LAMBDA_ASC = 0
        LAMBDA_DESC = 1
        DESCRIZIONE_ASC = 2
        DESCRIZIONE_DESC = 3
        MODIFICA_ASC = 4
        MODIFICA_DESC = 5
        Alfabetico = DESCRIZIONE_ASC
        ' named by the thermal-bridge program (its drawing)
        Tipologia = 6
    End Enum

    ''' <summary>
    ''' Raised after a mouse-down selects a node, and by SelezionaUnaStruttura when a node ends up
    ''' selected.
    ''' </summary>
    Public Event Selected(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' When nonzero, Aggiorna keeps only items whose TipoOpaca shares at least one bit with this
    ''' mask; for example a mask of 3 keeps an item of type 2 because 3 And 2 = 2.
    ''' </summary>
    Public Property CosaMostro As TERMOLOG.Archivi.Elementi.Opaca.E_TIPO = Elementi.Opaca.E_TIPO.QUALSIASI
    Public Property Ordine As E_ORDINE = E_ORDINE.DESCRIZIONE_ASC
    ''' <summary>
    ''' When positive, Aggiorna selects, expands and scrolls to the structure with this id.
    ''' </summary>
    Public Property IDMateriale As Integer
    Private pLavoroSuArchivio As Boolean
    Private pBMI As Bitmap = My.Resources.generica_TV
    ''' <summary>
    ''' Names of the top-level nodes that were expanded before a rebuild; a category's Name is its
    ''' text, so it reopens when the same category is recreated.
    ''' </summary>
    Private pListaAperti As New List(Of String)
    Private pStileCategoria As DevComponents.DotNetBar.ElementStyle = New DevComponents.DotNetBar.ElementStyle(Color.Black)

    Public Property nomeDB As String
        Get
            Return _nomeDB
        End Get
        Set(value As String)
            _nomeDB = value
            ' The program's database name is lowered but the assigned value is not, so this is
            ' true only when the value is supplied in lower case.
            pLavoroSuArchivio = (Strumenti.Programma.Nome_db.ToLower = _nomeDB)
        End Set
    End Property
    Private _nomeDB As String

    ''' <summary>
    ''' Reports only the search box's focus, not the tree's.
    ''' </summary>
    Public Overrides ReadOnly Property Focused As Boolean
        Get
            Return txtCerca.Focused
        End Get
    End Property


    Public ReadOnly Property Struttura As TERMOLOG.Archivi.Elementi.Opaca
        Get
            ' A Tag that CInt cannot convert is skipped by Resume Next and leaves k at 0, which
            ' returns Nothing.
            On Error Resume Next
            If AdvTree1.SelectedNode Is Nothing Then Return Nothing
            Dim s As New TERMOLOG.Archivi.Elementi.Opaca
            ' Top-level nodes are categories and never yield a structure.
            If AdvTree1.SelectedNode.Parent Is Nothing Then Return Nothing
            ' Abs removes the favourite sign, so a Tag of -15 loads id 15.
            Dim k As Integer = Math.Abs(CInt(AdvTree1.SelectedNode.Tag))
            If k = 0 Then Return Nothing
            s.RetrieveFromId(nomeDB, k, False, Nothing)
            Return s
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    Private Sub initForm()
        On Error Resume Next
        txtCerca.ButtonCustom.Image = My.Resources.chiudi_ricerca

        helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        AdvTree1.Font = New System.Drawing.Font("segoe ui", 8)
        ' The order of these entries must match E_ORDINE values 0 to 5.
        cmbOrdina.Items.AddRange({"U ↑", "U ↓", "Nome ↑", "Nome ↓", "Modifica ↑", "Modifica ↓"})
        cmbOrdina.SelectedIndex = Ordine
        ' Five trailing columns are removed; the code below sets up and sizes only columns 0 and
        ' 1.
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)
        AdvTree1.Columns.Item(0).Text = "Nome"
        AdvTree1.Columns.Item(1).Text = "λ W/mK"
        AdvTree1.HideSelection = False
    End Sub

    Public Sub Aggiorna()
        On Error Resume Next
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        AdvTree1.Cursor = Cursors.WaitCursor
        ' True when a search is active; used after the loop to expand every category.
        Dim l As Boolean = txtCerca.Text <> ""
        Dim ii As Integer
        Dim selindie As Integer
        Dim itm As ListViewItem

        pListaAperti.Clear()

        ' Expanded categories are recorded before the nodes are disposed so they can be reopened
        ' below.
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            If AdvTree1.Nodes(i).Expanded Then pListaAperti.Add(AdvTree1.Nodes(i).Name)
        Next

        ' Paired with EndUpdate near the end; because errors resume at the next line, EndUpdate is
        ' still reached after a failing step.
        AdvTree1.BeginUpdate()

        AdvTree1.ClearAndDisposeAllNodes()

        Dim lst_s As New TERMOLOG.Archivi.Elementi.clCollezioneOpache()

        Dim ord As TERMOLOG.Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE

        ' The two U sorts map to the Trasmittanza orders, the name sorts to Descrizione and the
        ' modification sorts to the date orders.
        Select Case Ordine
            Case E_ORDINE.LAMBDA_ASC
                ord = TERMOLOG.Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_asc
            Case E_ORDINE.LAMBDA_DESC
                ord = TERMOLOG.Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_desc
            Case E_ORDINE.DESCRIZIONE_ASC
                ord = TERMOLOG.Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.Descrizione_asc
            Case E_ORDINE.DESCRIZIONE_DESC
                ord = TERMOLOG.Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.Descrizione_desc
            Case E_ORDINE.MODIFICA_ASC
                ord = TERMOLOG.Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.data_asc
            Case E_ORDINE.MODIFICA_DESC
                ord = TERMOLOG.Archivi.Elementi.clCollezioneOpache.E_ORDINAOPACHE.data_desc
        End Select

        lst_s.RetrieveFromDBFast(nomeDB, -1, ord, txtCerca.Text, chkPreferiti.Checked)

        Dim node_cat As DevComponents.AdvTree.Node = Nothing

        For i As Integer = 0 To lst_s.Count - 1
            If CosaMostro <> 0 Then
                If (CosaMostro And lst_s.Item(i).TipoOpaca) = 0 Then
                    Continue For
                End If
            End If
            Dim s_cat As String
            ' Coverings are grouped under "Copertura" whatever their Tipo text; every other item
            ' is grouped by its Tipo.
            If lst_s.Item(i).TipoOpaca = Opaca.E_TIPO.COPERTURA Then
                s_cat = "Copertura"
            Else
                s_cat = lst_s.Item(i).Tipo
            End If
            ' The category node's Name equals its text, so the first item of a category creates it
            ' and later items find and reuse it.
            If AdvTree1.Nodes.Find(s_cat, True).Length = 0 Then
                node_cat = New DevComponents.AdvTree.Node
                node_cat.Text = s_cat
                node_cat.Name = s_cat
                node_cat.Style = pStileCategoria
                ' Categories carry Tag -1, so callers check Parent before trusting Math.Abs of a
                ' Tag, which here would give 1.
                node_cat.Tag = -1
                node_cat.Image = My.Resources.Folder_16x16
                AdvTree1.Nodes.Add(node_cat)
                If pListaAperti.Contains(node_cat.Name) Then node_cat.Expanded = True
            Else
                node_cat = AdvTree1.Nodes.Find(s_cat, True)(0)
            End If
            Dim node_s As New DevComponents.AdvTree.Node
            node_s.Text = lst_s.Item(i).Nome
            ' Tag and Name both encode the id; id 42 gives Tag 42 and Name "S42", the key used by
            ' FindMateriale, SelezionaUnaStruttura and the IDMateriale lookup.
            node_s.Tag = lst_s.Item(i).Id
            node_s.Name = String.Format("S{0}", lst_s.Item(i).Id.ToString)
            If pBMI IsNot Nothing Then node_s.Image = pBMI
            ' Second cell holds U formatted with FormatU; the loop below gives each cell after the
            ' first style 1.
            node_s.Cells.Add(New DevComponents.AdvTree.Cell(Format(lst_s.Item(i).U, Strumenti.Formattazione.FormatU)))
            node_s.Tooltip = node_s.Text
            For c As Integer = 1 To node_s.Cells.Count - 1
                node_s.Cells(c).StyleNormal = AdvTree1.Styles(1)
            Next


            If IDMateriale > 0 Then
                If IDMateriale = lst_s.Item(i).Id Then
                    AdvTree1.SelectedNode = node_s
                End If
            End If

            ' Favourites get a star and a negated Tag, so id 42 becomes Tag -42; the favourite
            ' toggle reads this sign.
            If lst_s.Item(i).Preferito Then
                node_s.Image = My.Resources.FavoriteStar_16x16
                node_s.Tag = -lst_s.Item(i).Id
            End If
            node_cat.Nodes.Add(node_s)

            If lst_s.Item(i).Id > ii Or ii = 0 Then
                ii = lst_s.Item(i).Id
                If Not itm Is Nothing Then selindie = itm.Index
            End If
            itm = Nothing
        Next

        ' When searching or showing only favourites, everything is expanded and the first
        ' structure of the first category is selected.
        If l Or chkPreferiti.Checked Then
            AdvTree1.ExpandAll()
            If AdvTree1.Nodes.Count > 0 AndAlso AdvTree1.Nodes(0).Nodes.Count > 0 Then AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(0)
        End If

        If IDMateriale > 0 Then
            ' If the id is not in the filtered list, Find returns an empty array and indexing it
            ' fails; Resume Next skips both lines and the earlier selection stays.
            AdvTree1.Nodes.Find("S" & IDMateriale.ToString, True)(0).Parent.Expand()
            AdvTree1.SelectedNode = AdvTree1.Nodes.Find("S" & IDMateriale.ToString, True)(0)
            AdvTree1.SelectedNode.EnsureVisible()
        End If

        If AdvTree1.SelectedNode IsNot Nothing Then
            AdvTree1.SelectedNode.EnsureVisible()
        End If
        ' Widths are recomputed after each rebuild, and the tree is expanded again when a search
        ' is active.
        RicalcolaColonne()
        If l Then AdvTree1.ExpandAll()
        AdvTree1.EndUpdate()

        Me.Cursor = Cursors.Arrow
        AdvTree1.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' With id 0 an existing selection is kept, otherwise the first structure of the first category
    ''' is picked; a nonzero id is found through its "S" name. Selected is raised only if a node is
    ''' selected at the end.
    ''' </summary>
    Public Sub SelezionaUnaStruttura(Optional ByVal id As Integer = 0)
        On Error Resume Next

        If id = 0 Then
            If AdvTree1.SelectedNode Is Nothing Then
                If AdvTree1.Nodes.Count > 0 AndAlso AdvTree1.Nodes(0).Nodes.Count > 0 Then AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(0)
            End If
        Else
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(String.Format("S{0}", id.ToString))
        End If

        If AdvTree1.SelectedNode IsNot Nothing Then
            AdvTree1.SelectedNode.EnsureVisible()
            RaiseEvent Selected(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The value column is fixed at 60 pixels and the name column takes the rest minus the
    ''' scrollbar and a 6 pixel margin; a width of 300 with a 17 pixel scrollbar gives 300 - 17 - 60
    ''' - 6 = 217.
    ''' </summary>
    Public Sub RicalcolaColonne()
        On Error Resume Next
        AdvTree1.Columns(1).Width.Absolute = 60
        AdvTree1.Columns(0).Width.Absolute = AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - 60 - 6
    End Sub

    ''' <summary>
    ''' Selects and scrolls to the node named "S" plus the id; unlike SelezionaUnaStruttura it does
    ''' not raise Selected.
    ''' </summary>
    Public Function FindMateriale(id As Integer) As Boolean
        On Error Resume Next
        Dim k As String = "S" & id.ToString
        Dim nn As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName(k)

        If nn Is Nothing Then
            Return False
        Else
            nn.EnsureVisible()
            AdvTree1.SelectedNode = nn
            Return True
        End If
    End Function

    ''' <summary>
    ''' Looks the node up by its displayed text rather than its id; like the id overload it does not
    ''' raise Selected.
    ''' </summary>
    Public Function FindMateriale(nome As String) As Boolean
        On Error Resume Next
        Dim nn As DevComponents.AdvTree.Node = AdvTree1.FindNodeByText(nome)

        If nn Is Nothing Then
            Return False
        Else
            nn.EnsureVisible()
            AdvTree1.SelectedNode = nn
            Return True
        End If
    End Function

    Public Function GetIDMateriale() As Integer
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Return 0
        If AdvTree1.SelectedNode.Parent Is Nothing Then Return 0
        Dim k As Integer = Math.Abs(CInt(AdvTree1.SelectedNode.Tag))
        ' Category nodes return 0; favourites store the negated id, so the sign is dropped.
        If k < 0 Then k = 0
        Return k
    End Function

    Public Function GetNomeMateriale() As String
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Return ""
        If AdvTree1.SelectedNode.Parent Is Nothing Then Return ""
        Dim k As Integer = Math.Abs(CInt(AdvTree1.SelectedNode.Tag))
        ' Returns "" for category nodes, which have no parent.
        If k < 0 Then Return ""
        Return AdvTree1.SelectedNode.Text
    End Function

    Private Sub ctrElencoMateriali_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        RicalcolaColonne()
    End Sub

    ''' <summary>
    ''' Reuses the edit handler, which takes the id from the selected node.
    ''' </summary>
    Private Sub AdvTree1_NodeDoubleClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick
        ModificaToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' All three items are disabled first and re-enabled only for a structure node: not a top-level
    ''' category and not a node named with the CATE_LOG_ prefix.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        EliminaToolStripMenuItem.Enabled = False
        ModificaToolStripMenuItem.Enabled = False
        PreferitoToolStripMenuItem.Enabled = False
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If AdvTree1.SelectedNode.Name.StartsWith("CATE_LOG_") Then Exit Sub
        If AdvTree1.SelectedNode.Parent Is Nothing Then Exit Sub
        Dim k As Integer = Math.Abs(AdvTree1.SelectedNode.Tag)
        ModificaToolStripMenuItem.Enabled = True
        PreferitoToolStripMenuItem.Enabled = True
        EliminaToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' After the dialog closes, IDMateriale is set to the newly inserted id so Aggiorna selects it,
    ''' then reset to 0 so later refreshes stop jumping to it.
    ''' </summary>
    Private Sub NuovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoToolStripMenuItem.Click
        On Error Resume Next
        Using frmm As New frm_Materiale(Nothing, nomeDB, 0, "")


            frmm.Adduttanza = False
            frmm.PreparaPerNuovo()
            frmm.ShowDialog()
            IDMateriale = frmm.idUltimoMaterialeInserito
            Aggiorna()
            IDMateriale = 0
        End Using
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        On Error Resume Next
        ' Relies on the context menu having been enabled only for structure nodes, since a
        ' category's Tag of -1 would give 1 here.
        Dim id As Integer = Math.Abs(AdvTree1.SelectedNode.Tag)
        If id > 0 Then

            ' Protected records are reported and kept; otherwise the node is removed only when the
            ' delete call returns True, so no full refresh is needed.
            If Not clCollezioneMateriali.isProtected(nomeDB, id) Then
                If clCollezioneMateriali.Elimina(nomeDB, id, Nothing) Then
                    AdvTree1.SelectedNode.Remove()
                End If
            Else
                MsgBox(My.Resources.Il_materiale_è_protetto_e_non_, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        End If
    End Sub


    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        On Error Resume Next
        Dim id As Integer = Math.Abs(AdvTree1.SelectedNode.Tag)
        If id > 0 Then
            Using frmm As New frm_Materiale(Nothing, nomeDB, id, "")

                frmm.Adduttanza = False
                frmm.PreparaPerModifica()
                frmm.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub PreferitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreferitoToolStripMenuItem.Click
        On Error Resume Next
        Dim id As Integer = Math.Abs(AdvTree1.SelectedNode.Tag)
        If id > 0 Then
            ' The current favourite state is read from the Tag's sign and inverted, saved to the
            ' database, shown through the icon, and then stored back by negating the Tag; Tag 42
            ' becomes a favourite with Tag -42.
            Dim pref As Boolean = CInt(AdvTree1.SelectedNode.Tag) < 0
            pref = Not pref
            clCollezioneMateriali.SetPreferito(nomeDB, id, pref)
            If pref Then
                AdvTree1.SelectedNode.Image = My.Resources.FavoriteStar_16x16
            Else
                AdvTree1.SelectedNode.Image = pBMI
            End If
            AdvTree1.SelectedNode.Tag = -AdvTree1.SelectedNode.Tag
        End If
    End Sub

    Private Sub cmbOrdina_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbOrdina.SelectionChangeCommitted
        ' The combo index converts directly to E_ORDINE because the entry order matches.
        Ordine = cmbOrdina.SelectedIndex
        Aggiorna()
    End Sub

    Private Sub chkPreferiti_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreferiti.CheckedChanged
        Aggiorna()
    End Sub

    Private Sub txtCerca_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCerca.KeyDown
        ' Searches run only on Enter, not on each keystroke.
        If e.KeyCode = Keys.Enter Then Aggiorna()
    End Sub

    Private Sub txtCerca_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtCerca.ButtonCustomClick
        txtCerca.Text = ""
        Aggiorna()
    End Sub

    Private Sub AdvTree1_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseMove
        On Error Resume Next
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Only structure nodes can be dragged, and only as a copy.
            If e.Node.Parent Is Nothing Then Exit Sub
            AdvTree1.DoDragDrop(e.Node, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' Refusing every drop on enter and over keeps nodes from being dropped back into this tree.
    ''' </summary>
    Private Sub AdvTree1_DragEnter(sender As Object, e As Windows.Forms.DragEventArgs) Handles AdvTree1.DragEnter
        e.Effect = DragDropEffects.None
    End Sub

    Private Sub AdvTree1_DragOver(sender As Object, e As Windows.Forms.DragEventArgs) Handles AdvTree1.DragOver
        e.Effect = DragDropEffects.None
    End Sub

    Private Sub AdvTree1_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) Handles AdvTree1.MouseDown
        On Error Resume Next

        ' Holding exactly Ctrl alone leaves the selection untouched; otherwise the node under the
        ' pointer is selected and Selected is raised.
        If System.Windows.Forms.Control.ModifierKeys = Keys.Control Then
            Exit Sub
        End If
        Dim myNode As DevComponents.AdvTree.Node
        Dim myPoint As System.Drawing.Point = New System.Drawing.Point
        myPoint = AdvTree1.PointToClient(New Point(e.X, e.Y))
        myNode = AdvTree1.GetNodeAt(e.X, e.Y)
        If Not myNode Is Nothing Then
            AdvTree1.SelectedNode = myNode
            RaiseEvent Selected(Me, New EventArgs)
        End If


    End Sub
End Class
