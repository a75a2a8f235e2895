' Shows the materials of a SQL Server Compact database as a two-level tree: one folder node per
' category, and under it one node per material with its lambda value. Setting nomeDB fills the
' standards combo once. That selection change runs Aggiorna, which rebuilds the tree from a query
' shaped by the search text, Filtro, favourites, standard and Ordine. Each node's Tag is the
' material ID, negated when the material is a favourite, or -1 for a category. The context-menu
' actions, GetIDMateriale and GetNomeMateriale read that Tag through Math.Abs and the node's name
' prefix.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms.VisualStyles
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Public Class ctrElencoMateriali
    ''' <summary>
    ''' True when nomeDB names the program's own database (Programma.Nome_db);
    ''' ModificaToolStripMenuItem_Click reads it to decide what folder to hand the edit dialog.
    ''' </summary>
    Private pLavoroSuArchivio As Boolean
    Private pBMI As Bitmap = My.Resources.generica_TV
    ''' <summary>
    ''' Names of the category nodes that were expanded before a refresh, so Aggiorna can reopen them
    ''' after rebuilding.
    ''' </summary>
    Private pListaAperti As New List(Of String)
    Private pStileCategoria As New ElementStyle(Color.Black)
    ''' <summary>
    ''' Only SOLO_MATERIALI (Tipo&lt;&gt;0) and SOLO_ADDUTTANZE (Tipo=0) narrow the query in
    ''' Aggiorna; TUTTO and NESSUNO add no condition.
    ''' </summary>
    Public Enum E_COSA_MOSTRO
        TUTTO = 0
        SOLO_ADDUTTANZE = 2
        SOLO_MATERIALI = 4
        ' named by the thermal-bridge program (its drawing)
        NESSUNO = 8
    End Enum

    ''' <summary>
    ''' Values 0 to 5 line up with the six captions added to cmbOrdina in initForm, so a combo index
    ''' casts straight to this enum.
    ''' </summary>
    Public Enum E_ORDINE
        LAMBDA_ASC = 0
        LAMBDA_DESC
        DESCRIZIONE_ASC
        DESCRIZIONE_DESC
        MODIFICA_ASC
        MODIFICA_DESC
        ' named by the thermal-bridge program (its drawing): the list has no such column, so it orders by name as the
        ' other windows' lists do (a number of its own left the ORDER BY unfinished and the list read no row)
        Percentuale = DESCRIZIONE_ASC
    End Enum

    ''' <summary>
    ''' Read only by Aggiorna; changing it has no effect until the next refresh.
    ''' </summary>
    Public Property Filtro As E_COSA_MOSTRO = E_COSA_MOSTRO.SOLO_MATERIALI
    Public Property Ordine As E_ORDINE = E_ORDINE.DESCRIZIONE_ASC
    ''' <summary>
    ''' When above zero, Aggiorna selects, expands to and scrolls to the node named "M" plus this
    ''' ID.
    ''' </summary>
    Public Property IDMateriale As Integer
    Public Property nomeDB As String
        Get
            Return _nomeDB
        End Get
        Set(ByVal value As String)
            _nomeDB = value
            ' The names are compared without regard to case.
            pLavoroSuArchivio = String.Equals(Programma.Nome_db, _nomeDB, StringComparison.OrdinalIgnoreCase)
            ' Fills the standards combo only on the first non-empty assignment; its SelectedIndex
            ' change then triggers the first Aggiorna.
            RiempiNorme()
        End Set
    End Property

    ''' <summary>
    ''' Reports the search box's focus rather than the whole control's, so callers see the control
    ''' as focused while the user types there.
    ''' </summary>
    Public Overrides ReadOnly Property Focused As Boolean
        Get
            Return txtCerca.Focused
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    Private Sub ctrElencoMateriali_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        RicalcolaColonne()
    End Sub

    Private Sub cmbNorma_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmbNorma.SelectedIndexChanged
        Aggiorna()
    End Sub

    Private Sub AdvTree1_NodeDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick
        ModificaToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Edit, favourite and delete are enabled only for a selected node whose name lacks the
    ''' category prefix; with nothing selected all three stay disabled.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        EliminaToolStripMenuItem.Enabled = False
        ModificaToolStripMenuItem.Enabled = False
        PreferitoToolStripMenuItem.Enabled = False
        If AdvTree1.SelectedNode IsNot Nothing Then
            If Not AdvTree1.SelectedNode.Name.StartsWith("CATE_LOG_") Then
                Dim IDMAT As Integer = Math.Abs(AdvTree1.SelectedNode.Tag)
                ModificaToolStripMenuItem.Enabled = True
                PreferitoToolStripMenuItem.Enabled = True
                EliminaToolStripMenuItem.Enabled = True
            End If
        End If
    End Sub

    Private Sub NuovoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NuovoToolStripMenuItem.Click
        On Error Resume Next

        ' An ID of 0 and an empty folder open the dialog for a new material.
        Using F As New frm_Materiale(Nothing, nomeDB, 0, "")
            F.Adduttanza = False
            F.PreparaPerNuovo()
            F.ShowDialog()
            ' The new material's ID is set only for the one refresh, so Aggiorna selects the new
            ' row; resetting it to 0 stops later refreshes from jumping back to it.
            IDMateriale = F.idUltimoMaterialeInserito
            Aggiorna()
            IDMateriale = 0
        End Using
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EliminaToolStripMenuItem.Click
        On Error Resume Next
        Dim IDMAT As Integer = Math.Abs(AdvTree1.SelectedNode.Tag)

        If IDMAT > 0 Then

            ' Protected materials are never deleted, only reported. On success only the selected
            ' node is removed, with no full refresh.
            If Not clCollezioneMateriali.isProtected(nomeDB, IDMAT) Then
                If clCollezioneMateriali.Elimina(nomeDB, IDMAT, Nothing) Then
                    AdvTree1.SelectedNode.Remove()
                End If
            Else
                MsgBox(My.Resources.Il_materiale_è_protetto_e_non_, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If

        End If
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ModificaToolStripMenuItem.Click
        On Error Resume Next
        Dim IDMAT As Integer = Math.Abs(AdvTree1.SelectedNode.Tag)
        Dim dat As String = ""

        If IDMAT > 0 Then
            ' Outside the program's own database, the folder holding the database file is passed
            ' to the dialog; otherwise the empty string is passed.
            If Not pLavoroSuArchivio Then dat = Path.GetDirectoryName(nomeDB)

            Using F As New frm_Materiale(Nothing, nomeDB, IDMAT, dat)
                F.Adduttanza = False
                F.PreparaPerModifica()
                F.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub PreferitoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreferitoToolStripMenuItem.Click
        On Error Resume Next
        Dim IDMAT As Integer = Math.Abs(AdvTree1.SelectedNode.Tag)

        If IDMAT > 0 Then
            ' A negative Tag means the material is currently a favourite, so the new state is the
            ' opposite. Example: Tag 42 gives isPr True, the star image, and Tag -42.
            Dim isPr As Boolean = CInt(Me.AdvTree1.SelectedNode.Tag) < 0
            isPr = Not isPr

            clCollezioneMateriali.SetPreferito(Me.nomeDB, IDMAT, isPr)

            If isPr Then
                Me.AdvTree1.SelectedNode.Image = My.Resources.FavoriteStar_16x16
            Else
                Me.AdvTree1.SelectedNode.Image = pBMI
            End If
            ' Negating keeps the ID recoverable through Math.Abs while the sign records the new
            ' favourite state, matching what Aggiorna writes.
            Me.AdvTree1.SelectedNode.Tag = -Me.AdvTree1.SelectedNode.Tag
        End If
    End Sub

    Private Sub cmbOrdina_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrdina.SelectionChangeCommitted
        ' Relies on the captions being in enum order; see initForm.
        Ordine = CType(cmbOrdina.SelectedIndex, E_ORDINE)
        Aggiorna()
    End Sub

    Private Sub chkPreferiti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreferiti.CheckedChanged
        Aggiorna()
    End Sub

    Private Sub txtCerca_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCerca.KeyDown
        If e.KeyCode = Keys.Enter Then
            Aggiorna()
        End If
    End Sub

    Private Sub txtCerca_ButtonCustomClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCerca.ButtonCustomClick
        txtCerca.Text = ""
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Top-level category nodes have no parent and are never dragged. A left-button move over a
    ''' material node starts a copy drag that carries the Node object.
    ''' </summary>
    Private Sub AdvTree1_NodeMouseMove(ByVal sender As Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseMove
        On Error Resume Next
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Node.Parent Is Nothing Then Exit Sub

            Me.AdvTree1.DoDragDrop(e.Node, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' The tree refuses every drop on itself, both on entry and while moving, so dragged materials
    ''' can only land on other controls.
    ''' </summary>
    Private Sub AdvTree1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles AdvTree1.DragEnter
        e.Effect = DragDropEffects.None
    End Sub

    Private Sub AdvTree1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles AdvTree1.DragOver
        e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Selects the node under the pointer on any button press, so the context menu acts on the node
    ''' that was clicked. With Ctrl held, the current selection is kept.
    ''' </summary>
    Private Sub AdvTree1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AdvTree1.MouseDown
        On Error Resume Next
        If Control.ModifierKeys = Keys.Control Then Exit Sub
        Dim node As Node
        Dim p As Point = New Point() 'define a Point for x,y coordinates within the Node control.

        'convert screen coordinates to the Node's client coordinates.
        p = Me.AdvTree1.PointToClient(New Point(e.X, e.Y))

        'Use Tree's GetNodeAt function to find which node the mouse is being dragged over.
        node = Me.AdvTree1.GetNodeAt(e.X, e.Y)

        If node IsNot Nothing Then
            AdvTree1.SelectedNode = node
        End If
    End Sub

    Private _nomeDB As String

    ''' <summary>
    ''' A non-empty text makes Aggiorna filter by description and expand every category.
    ''' </summary>
    Public Sub Cerca(ByVal testo As String)
        On Error Resume Next
        txtCerca.Text = testo
        Aggiorna()
    End Sub

    Private Sub initForm()
        On Error Resume Next
        txtCerca.ButtonCustom.Image = My.Resources.chiudi_ricerca

        helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        AdvTree1.Font = New Font("tahoma", 8)
        ' Caption order must match E_ORDINE: index 0 is LAMBDA_ASC, up to index 5 for
        ' MODIFICA_DESC.
        cmbOrdina.Items.AddRange(New String() {"Trasm crescente", "Trasm decrescente", "Nome crescente", "Nome decrescente", "Modifica crescente", "Modifica decrescente"})
        cmbOrdina.SelectedIndex = Ordine

        ' Drops the last five designer columns; the rest of the code uses only columns 0 (name)
        ' and 1 (lambda).
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)
        AdvTree1.Columns.RemoveAt(AdvTree1.Columns.Count - 1)

        AdvTree1.Columns(0).Text = "Nome"
        AdvTree1.Columns(1).Text = "λ W/mK"

        Me.AdvTree1.HideSelection = False
    End Sub

    Private Sub RiempiNorme()
        On Error Resume Next
        ' Runs once: if the combo already has items or no database name is set, nothing is loaded.
        If cmbNorma.Items.Count > 0 OrElse _nomeDB = "" Then Exit Sub

        Dim l As New List(Of String)
        l = clCollezioneMateriali.GetNorme(_nomeDB, False, "", False)
        ' Index 0 is "Tutto", which Aggiorna treats as no standard filter; real standards start at
        ' index 1.
        l.Insert(0, "Tutto")

        cmbNorma.Items.AddRange(l.ToArray)
        cmbNorma.SelectedIndex = 0
    End Sub

    Public Sub AggiornaFont()
        AdvTree1.Font = Font
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from the database. Under On Error Resume Next a failing statement is
    ''' skipped, so EndUpdate and the cursor reset at the end still run.
    ''' </summary>
    Public Sub Aggiorna()
        On Error Resume Next
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        AdvTree1.Cursor = Cursors.WaitCursor
        Dim cmd As String
        Dim ido As Integer = 0, idx As Integer
        Dim effettuoRicerca = Not txtCerca.Text = ""

        pListaAperti.Clear()
        ' Only top-level nodes, which are the categories, are recorded.
        For i = 0 To AdvTree1.Nodes.Count - 1
            If AdvTree1.Nodes(i).Expanded Then pListaAperti.Add(AdvTree1.Nodes(i).Name)
        Next

        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()

        ' Rows are always ordered by category first, so each category's materials arrive together,
        ' and the chosen key orders materials inside it.
        Dim ass As String = "categoria,"
        Select Case Me.Ordine
            Case E_ORDINE.LAMBDA_ASC : ass &= "lambda ASC"
            Case E_ORDINE.LAMBDA_DESC : ass &= "lambda DESC"
            Case E_ORDINE.DESCRIZIONE_ASC : ass &= "descrizione ASC"
            Case E_ORDINE.DESCRIZIONE_DESC : ass &= "descrizione DESC"
            Case E_ORDINE.MODIFICA_ASC : ass &= "DataModifica ASC"
            Case E_ORDINE.MODIFICA_DESC : ass &= "DataModifica DESC"
        End Select

        Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)

        Dim txt = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCerca.Text), False)

        If effettuoRicerca Then
            ' Example with the default Filtro, Ordine DESCRIZIONE_ASC, search "lana", no
            ' favourites and "Tutto": the final text is SELECT * FROM Materiali WHERE Visibile=1
            ' AND Descrizione LIKE '%lana%' plus AND Tipo<>0, then ORDER BY categoria,descrizione
            ' ASC.
            cmd = String.Format("SELECT * FROM Materiali WHERE Visibile=1 AND Descrizione LIKE '%{0}%' ", txt)
        Else
            cmd = "SELECT * FROM Materiali WHERE Visibile=1 "
        End If
        Select Case Filtro
            Case E_COSA_MOSTRO.SOLO_MATERIALI : cmd &= " AND Tipo<>0 "
            Case E_COSA_MOSTRO.SOLO_ADDUTTANZE : cmd &= " AND Tipo=0 "
        End Select
        If chkPreferiti.Checked Then
            cmd &= " AND preferito=1 "
        End If
        ' The standard is bound as the @norma parameter, which is added below under the same index
        ' test.
        If cmbNorma.SelectedIndex <> 0 Then
            cmd &= " AND Norma=@norma "
        End If

        cmd &= " ORDER BY " & ass

        Dim sc As SqlCeCommand = conn.CreateCommand
        sc.CommandText = cmd
        If cmbNorma.SelectedIndex <> 0 Then
            sc.Parameters.AddWithValue("@norma", cmbNorma.Text)
        End If
        Dim r As SqlCeDataReader = sc.ExecuteReader

        Dim N As DevComponents.AdvTree.Node
        Dim li As ListViewItem
        If Not r.IsClosed Then
            Do While r.Read
                N = Nothing

                ' The first row of a category creates its folder node; later rows find it by name
                ' through a recursive search. Material names start with "M", so they never match
                ' the category prefix.
                If AdvTree1.Nodes.Find("CATE_LOG_" & r!categoria, True).Length = 0 Then
                    Dim NC As New DevComponents.AdvTree.Node
                    NC.Text = r!categoria.ToString
                    NC.Name = "CATE_LOG_" & r!categoria
                    NC.Style = pStileCategoria
                    ' Categories carry Tag -1; GetIDMateriale and GetNomeMateriale recognise them by
                    ' name and return 0 and "" for them.
                    NC.Tag = -1
                    NC.Image = My.Resources.Folder_16x16
                    AdvTree1.Nodes.Add(NC)

                    ' Restores the expansion the user had before the refresh.
                    If pListaAperti.Contains(NC.Name) Then NC.Expanded = True
                    N = NC
                Else
                    N = AdvTree1.Nodes.Find("CATE_LOG_" & r!categoria, True)(0)
                End If

                Dim N1 As New DevComponents.AdvTree.Node
                N1.Text = r!Descrizione.ToString
                N1.Tag = r!IDMateriale
                ' The "M" plus ID name is what FindMateriale(id) and the IDMateriale block below
                ' search for, whatever the Tag's sign.
                N1.Name = "M" & r!IDMateriale

                If pBMI IsNot Nothing Then N1.Image = pBMI

                ' A null lambda shows "-" instead of a formatted number.
                If Not r!lambda Is DBNull.Value Then
                    N1.Cells.Add(New Cell(Format(r!lambda, Formattazione.FormatU)))
                Else
                    N1.Cells.Add(New Cell("-"))
                End If
                N1.Tooltip = N1.Text

                ' Every cell after the first, which is the lambda column, gets tree style 1.
                For i = 1 To N1.Cells.Count - 1
                    N1.Cells(i).StyleNormal = AdvTree1.Styles(1)
                Next

                If IDMateriale > 0 Then
                    If IDMateriale = r!idmateriale Then
                        AdvTree1.SelectedNode = N1
                    End If
                End If

                ' Favourites get the star and a negative Tag, the encoding the context-menu
                ' handlers and GetIDMateriale undo with Math.Abs.
                If CBool(r!preferito) Then
                    N1.Image = My.Resources.FavoriteStar_16x16
                    N1.Tag = -r!IDMateriale
                End If

                N.Nodes.Add(N1)

                If r!IDMateriale > ido Or ido = 0 Then
                    ido = r!IDMateriale
                    If li IsNot Nothing Then
                        idx = li.Index
                    End If
                End If
                li = Nothing
            Loop
        End If
        r.Close()
        clHelperDBSqlCE.ChiudiDB(conn)

        ' After a search or with favourites only, every category is opened and the first material
        ' of the first category is selected.
        If effettuoRicerca Or chkPreferiti.Checked Then
            AdvTree1.ExpandAll()
            If AdvTree1.Nodes.Count > 0 AndAlso AdvTree1.Nodes(0).Nodes.Count > 0 Then
                AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(0)
            End If
        End If

        ' A positive IDMateriale overrides that selection: the material's parent category is
        ' expanded and the node is selected and scrolled into view.
        If IDMateriale > 0 Then
            AdvTree1.Nodes.Find("M" & IDMateriale.ToString, True)(0).Parent.Parent.Expand()
            AdvTree1.Nodes.Find("M" & IDMateriale.ToString, True)(0).Parent.Expand()
            AdvTree1.SelectedNode = AdvTree1.Nodes.Find("M" & IDMateriale.ToString, True)(0)
            AdvTree1.SelectedNode.EnsureVisible()
        End If

        If AdvTree1.SelectedNode IsNot Nothing Then AdvTree1.SelectedNode.EnsureVisible()

        Me.RicalcolaColonne()

        ' Expands everything again after the IDMateriale handling, so search results stay fully
        ' open.
        If Me.txtCerca.Text <> "" Then Me.AdvTree1.ExpandAll()

        AdvTree1.EndUpdate()

        Cursor = Cursors.Arrow
        AdvTree1.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Lambda keeps 60 pixels and the name column takes the rest after the scrollbar width and a
    ''' 6-pixel margin. Example: a 300-pixel tree with a 17-pixel scrollbar gives 300-17-60-6 = 217.
    ''' </summary>
    Public Sub RicalcolaColonne()
        On Error Resume Next
        AdvTree1.Columns(1).Width.Absolute = 60
        AdvTree1.Columns(0).Width.Absolute = Me.AdvTree1.Width - Windows.Forms.SystemInformation.VerticalScrollBarWidth - 60 - 6
    End Sub

    ''' <summary>
    ''' Looks up by node name, so a material is found whether or not it is a favourite. Returns
    ''' False when the ID is not in the current filtered tree.
    ''' </summary>
    Public Function FindMateriale(ByVal id As Integer) As Boolean
        On Error Resume Next
        Dim NP As String = "M" & id.ToString
        Dim elem = AdvTree1.FindNodeByName(NP)
        If elem Is Nothing Then Return False

        elem.EnsureVisible()
        AdvTree1.SelectedNode = elem
        Return True
    End Function

    Public Function FindMateriale(ByVal nome As String) As Boolean
        On Error Resume Next

        ' Text search can also hit a category node, whose name then makes GetIDMateriale return 0.
        Dim elem = AdvTree1.FindNodeByText(nome)
        If elem Is Nothing Then Return False

        elem.EnsureVisible()
        AdvTree1.SelectedNode = elem
        Return True
    End Function

    Public Function GetIDMateriale() As Integer
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Return 0

        ' Category Tags are -1, and Math.Abs would turn that into 1, so the name test below is
        ' what keeps categories from returning an ID.
        Dim id As Integer = AdvTree1.SelectedNode.Tag
        ' Category nodes return 0; a starred material's negative Tag has its sign removed.
        If AdvTree1.SelectedNode.Name.StartsWith("CATE_LOG_") Then Return 0
        Return Math.Abs(id)
    End Function

    Public Function GetNomeMateriale() As String
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then
            GetNomeMateriale = ""
        Else
            Dim id As Integer = AdvTree1.SelectedNode.Tag
            ' Category nodes give the empty string, as does an empty selection; otherwise the
            ' node's text is the material description.
            If AdvTree1.SelectedNode.Name.StartsWith("CATE_LOG_") Then
                GetNomeMateriale = ""
            Else
                GetNomeMateriale = AdvTree1.SelectedNode.Text
            End If
        End If
    End Function

End Class
