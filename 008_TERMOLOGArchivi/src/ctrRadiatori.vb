' A user control that lists radiators from the database in a tree under one root node, with
' folders built from each radiator's Marca value, filtered by a search box and a favourites
' checkbox. Aggiorna shows a centred progress indicator and calls MostraRadiatori, which rebuilds
' the tree and calls Percorso to find or create each folder. Each radiator node gets a name made
' of a fixed prefix plus its database id, and its Tag holds that id. FindByID, Elemento, the
' double-click handler and the edit and delete buttons all rely on that Tag. pLastNode keeps the
' selection from just before each change so restoreOldNode can go back to it, and the events tell
' the host about selection, completion and edits.
Imports DevComponents.Grid, DevComponents.AdvTree, TERMOLOG.Strumenti,
LOGICAL.ArchivioBase, System.Collections.Generic

Public Class ctrRadiatori

#Region "Var"
    ''' <summary>
    ''' Name of the root node, also the key under which MostraRadiatori records the root's index in
    ''' its lookup dictionary.
    ''' </summary>
    Private Const cChiavePONTE As String = "&&&P"
    ''' <summary>
    ''' Prefix of every radiator node name; FindByID rebuilds the same name from an id to locate the
    ''' node.
    ''' </summary>
    Private Const cTbPONTE As String = "KT"

    'globali
    Private pLastNode As Node
    ''' <summary>
    ''' One style object shared by every node; initForm sets its font, so changing it affects the
    ''' whole tree.
    ''' </summary>
    Private pStyleNorm As New DevComponents.DotNetBar.ElementStyle(Color.Black)

#End Region


#Region "Eventi"

    Public Event Selezionato(ByVal id As Integer)
    Public Event Completo()

    Public Event BloccaInvio()
    Public Event SbloccaInvio()
    Public Event AggiornaElenco(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#Region "Proprieta pubbliche"

    ''' <summary>
    ''' Builds a new object on every access by reading the record keyed by the selected node's Tag,
    ''' and returns Nothing when no node is selected.
    ''' </summary>
    Public ReadOnly Property Elemento() As clRadiatore
        Get
            On Error Resume Next

            If AdvTree1.SelectedNode Is Nothing Then Return Nothing
            Dim el As New clRadiatore
            el.readFromDB(AdvTree1.SelectedNode.Tag, Nothing)
            Return el
        End Get
    End Property

#End Region

#Region "Sub pubbliche"

    ''' <summary>
    ''' The progress indicator is centred on the control, and DoEvents lets it paint before the
    ''' blocking rebuild starts.
    ''' </summary>
    Public Sub Aggiorna()
        On Error Resume Next

        CircularProgress1.Left = Me.Width / 2 - CircularProgress1.Width / 2
        CircularProgress1.Top = Me.Height / 2 - CircularProgress1.Height / 2
        CircularProgress1.Value = 0
        CircularProgress1.Visible = True

        System.Windows.Forms.Application.DoEvents()
        MostraRadiatori(AdvTree1)
        System.Windows.Forms.Application.DoEvents()

        CircularProgress1.Visible = False
    End Sub

#End Region

#Region "funzioni private"

    Private Sub MostraRadiatori(ByRef Albero As AdvTree)
        On Error Resume Next

        Albero.BeginUpdate()
        Albero.Nodes.Clear()
        Dim fw As String = Formattazione.FormatW
        Dim dctKey As New Dictionary(Of String, Integer)
        Dim Nodo, nodoU As Node, i As Integer

        Dim NodoPonte As New Node
        NodoPonte.Style = pStyleNorm
        NodoPonte.Text = "Radiatori"
        NodoPonte.Name = cChiavePONTE
        Albero.Nodes.Add(NodoPonte)
        ' The root is the first node added, so its index is 0; the loop uses this entry to find
        ' the root again for every radiator.
        dctKey.Add(NodoPonte.Name, dctKey.Count)

        'leggo lista
        Dim ls As New clCollezioneRadiatori
        ' The search text filters at read time, while the favourites filter is applied inside the
        ' loop below.
        ls.readFromDB(Nothing, txtCercaRel.Text, " ASC", 0)
        ' Maximum is the full count read, including items the favourites filter later skips.
        CircularProgress1.Maximum = ls.Count

        With ls.GetEnumerator
            Dim obj As clRadiatore
            Do While .MoveNext
                obj = .Current
                ' Skipped items do not advance the counter i, so progress tracks only nodes
                ' actually added.
                If ChkPreferito.Checked AndAlso obj.Preferito = False Then Continue Do
                Nodo = New Node
                Nodo.Text = String.Format("{0} - {1} - {2}", obj.Marca, obj.Modello, obj.Tipo)
                ' A radiator with idDB 15 gets the name "KT15".
                Nodo.Name = cTbPONTE & CStr(obj.idDB)
                Nodo.Tag = obj.idDB
                Nodo.Image = My.Resources.generica_TV
                ' Three extra cells hold Qn in the shared width format, n with three decimals, and
                ' an empty value; all three take the tree's second style.
                Nodo.Cells.Add(New Cell(obj.Qn.ToString(fw)))
                Nodo.Cells.Add(New Cell(obj.n.ToString("N3")))
                Nodo.Cells.Add(New Cell(""))
                Nodo.Cells(1).StyleNormal = AdvTree1.Styles(1)
                Nodo.Cells(2).StyleNormal = AdvTree1.Styles(1)
                Nodo.Cells(3).StyleNormal = AdvTree1.Styles(1)
                Nodo.Style = pStyleNorm
                Percorso(Albero.Nodes(dctKey.Item(cChiavePONTE)), obj.Marca).Nodes.Add(Nodo)
                Nodo = Nothing
                i += 1
                ' Progress moves in steps of 20 every 20 added nodes; with 47 nodes it reaches 40,
                ' and the line after the loop sets it to Maximum.
                If i = 20 Then
                    i = 0
                    CircularProgress1.Value += 20
                    CircularProgress1.Refresh()
                End If

            Loop
            .Dispose()
        End With

        CircularProgress1.Value = CircularProgress1.Maximum
        CircularProgress1.Refresh()

        SistemaColonne(Albero)
        NodoPonte.Expand()

        'colori
        Albero.BackColor = Color.White
        Albero.BackgroundStyle.BackColor = Color.White
        Albero.BackgroundStyle.BackColor2 = Color.White
        Albero.Columns.Item(0).CellsBackColor = Color.White
        Albero.Columns.Item(1).CellsBackColor = Color.WhiteSmoke

        Albero.EndUpdate()
        ' Grid lines are switched off after each rebuild, overriding the row lines that initForm
        ' turns on.
        AdvTree1.GridColumnLines = False
        AdvTree1.GridRowLines = False
        RaiseEvent Completo()
    End Sub

    ''' <summary>
    ''' Splits the path on backslashes and, for each segment, searches the current node's direct
    ''' children for a node named by the accumulated key, creating it if absent. For example, from
    ''' the root "&amp;&amp;&amp;P" with path "A\B", it finds or creates "&amp;&amp;&amp;P\A" under
    ''' the root, then "&amp;&amp;&amp;P\A\B" under that node. Their Tags become "A" and "A\B". An
    ''' empty path returns the start node itself.
    ''' </summary>
    Private Function Percorso(ByVal nodoStart As Node, ByVal _path As String) As Node
        On Error Resume Next

        If _path = "" Then Return nodoStart

        'dichiarazioni
        Dim lastKey, lastText As String
        lastKey = nodoStart.Name
        lastText = nodoStart.Name
        Dim NodoLast As New List(Of Node)
        Dim ListaKey() As String = _path.Split(CChar("\"))
        lastText = ListaKey(0)
        Dim nd As Node

        For n = 0 To ListaKey.Length - 1
            'key
            lastKey = lastKey & "\" & ListaKey(n)

            'creo se non c'è
            Dim nodoExists() As Node = nodoStart.Nodes.Find(lastKey, False)
            If nodoExists.Length = 0 Then
                nd = New Node
                nd.Text = ListaKey(n)
                nd.Image = My.Resources.Folder_16x16
                nd.ImageExpanded = My.Resources.FolderOpen_16x16_72
                nd.Tag = lastText
                nd.Name = lastKey
                nd.Style = pStyleNorm
                nd.DragDropEnabled = False
                nodoStart.Nodes.Add(nd)
            Else
                nd = nodoExists(0)
            End If
            'resetto il nodo di partenza al nuovo nodo
            NodoLast.Add(nd)
            ' The node just found or created becomes the parent searched in the next iteration.
            nodoStart = NodoLast(NodoLast.Count - 1)

            'testo
            If Not (n = ListaKey.Length - 1) Then lastText = lastText & "\" & ListaKey(n + 1)

        Next
        nodoStart.DragDropEnabled = False
        Return nodoStart
    End Function

    ''' <summary>
    ''' Columns 1 to 3 are fixed at 50 and column 0 takes the rest, less the scroll bar and a 20
    ''' margin. With a tree 400 wide and a 17 wide scroll bar: 400-150-17-20=213. Column 0 is
    ''' resized only when the result exceeds 100.
    ''' </summary>
    Private Sub SistemaColonne(ByVal albero As AdvTree)
        On Error Resume Next

        If albero.Columns.Count = 0 Then Return
        albero.Columns.Item(1).Width.Absolute = 50
        albero.Columns.Item(2).Width.Absolute = 50
        albero.Columns.Item(3).Width.Absolute = 50

        Dim dw As Single
        Dim i As Integer
        For i = 1 To (albero.Columns.Count - 1)
            dw += albero.Columns.Item(i).Width.Absolute
        Next
        dw = albero.Width - dw - SystemInformation.VerticalScrollBarWidth - 20
        If dw > 100 Then albero.Columns.Item(0).Width.Absolute = dw
    End Sub

    ''' <summary>
    ''' Called from the constructor after InitializeComponent, so the tree and search box already
    ''' exist.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        AdvTree1.DragDropNodeCopyEnabled = False
        AdvTree1.MultiNodeDragDropAllowed = False
        AdvTree1.PaintDragDropInsertMarker = False

        'tema
        pStyleNorm.Font = Programma.fontNuovo
        AdvTree1.NodesConnector.LineColor = Color.Silver
        AdvTree1.NodesConnector.DashStyle = Drawing2D.DashStyle.Solid
        AdvTree1.ExpandButtonSize = New Size(18, 18)
        AdvTree1.NodeSpacing = 2
        AdvTree1.GridRowLines = True
        AdvTree1.GridLinesColor = Color.FromArgb(236, 236, 236)
        AdvTree1.ExpandButtonType = eExpandButtonType.Triangle

        helper.advTree_SistemaColori(AdvTree1, True, False, 3)

        txtCercaRel.BackColor = Color.White
        txtCercaRel.ButtonCustom.Image = My.Resources.chiudi_ricerca
    End Sub

#End Region

#Region "funzioni pubbliche"


    ''' <summary>
    ''' An id of -1 clears the selection and scrolls to the root; otherwise the node named prefix
    ''' plus id is selected and scrolled into view when it exists.
    ''' </summary>
    Public Sub FindByID(ByVal id As Integer)
        On Error Resume Next
        If id = -1 Then
            AdvTree1.SelectedNode = Nothing
            AdvTree1.Nodes.Item(0).EnsureVisible()
        End If

        Dim nodo As Node = AdvTree1.FindNodeByName(cTbPONTE & id.ToString)

        If nodo IsNot Nothing Then
            AdvTree1.SelectedNode = nodo
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub

    Public Sub restoreOldNode()
        On Error Resume Next
        ' pLastNode is set by BeforeNodeSelect, so this returns to the node selected before the
        ' latest selection change.
        If pLastNode Is Nothing = False Then
            AdvTree1.SelectedNode = pLastNode
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub


#End Region

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub txtCercaRel_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCercaRel.ButtonCustomClick
        txtCercaRel.Text = ""
        Aggiorna()
    End Sub

    Private Sub txtCercaRel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCercaRel.GotFocus
        ' Paired with SbloccaInvio on LostFocus, so the host knows when the search box has
        ' keyboard focus.
        RaiseEvent BloccaInvio()
    End Sub

    Private Sub txtCercaRel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCercaRel.KeyDown
        If e.KeyCode = Keys.Enter Then
            Aggiorna()
            ' After a search every folder is expanded so the matching radiators are visible.
            AdvTree1.ExpandAll()
        End If
    End Sub

    Private Sub AdvTree1_BeforeNodeSelect(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        On Error Resume Next
        pLastNode = AdvTree1.SelectedNode
    End Sub

    Private Sub AdvTree1_NodeDoubleClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick
        On Error Resume Next
        ' Folder nodes carry text Tags, so the conversion can fail; under On Error Resume Next
        ' execution continues with id left at 0, and that value is raised.
        Dim id As Integer = CInt(e.Node.Tag)
        RaiseEvent Selezionato(id)
    End Sub

    Private Sub ChkPreferito_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPreferito.CheckedChanged
        Aggiorna()
    End Sub

    Private Sub txtCercaRel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCercaRel.LostFocus
        RaiseEvent SbloccaInvio()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        Dim frm As New frmArchivioRadiatori(0)
        ' Any dialog result other than None raises AggiornaElenco; the control does not rebuild
        ' itself and leaves the refresh to the host.
        If frm.ShowDialog <> Windows.Forms.DialogResult.None Then
            RaiseEvent AggiornaElenco(Me, New EventArgs)
        End If
        frm.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        ' With no selection the Tag read fails and iD stays 0, which leads to the message below.
        Dim iD As Integer = CInt(AdvTree1.SelectedNode.Tag)
        If iD = 0 Then
            MsgBox("Seleziona un elemento", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return
        End If

        Dim frm As New frmArchivioRadiatori(iD)
        If frm.ShowDialog <> Windows.Forms.DialogResult.None Then
            RaiseEvent AggiornaElenco(Me, New EventArgs)
        End If
        frm.Dispose()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error Resume Next

        Dim iD As Integer = CInt(AdvTree1.SelectedNode.Tag)
        If iD = 0 Then
            MsgBox("Seleziona un elemento", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return
        End If

        If MsgBox("Elimino l'elemento selezionato?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = vbNo Then Return

        ' The record is deleted through the form's Elimina without the form being shown.
        Dim frm As New frmArchivioRadiatori(iD)
        frm.Elimina()
        RaiseEvent AggiornaElenco(Me, New EventArgs)
    End Sub
End Class
