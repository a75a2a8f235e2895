' A user control that lists the entries of a clMaterialiProspettoB5B6 collection in a tree with
' two root nodes, B5 materials and B6 cavities, placing each item by its intercapedine flag.
' New_Load rebuilds the tree. Selecting a node sets Materiale by looking up the GUID stored in the
' node's Tag. A floating panel is placed beside the clicked item and hidden whenever the tree
' scrolls, resizes, expands or collapses. A double-click or the transfer button raises
' DoubleClickMateriale, so a host can read Materiale in its handler.
Namespace TERMOLOG.CanneFumarie
Public Class ctrMaterialiProspettoB5
    Public Event DoubleClickMateriale()

    Private pMateriali As New clMaterialiProspettoB5B6
    '
    Public Property Materiale As clMaterialeProspettoB5B6

    Private Sub FlottanteArchivio_Mostra()
        On Error Resume Next
        Dim MyNode As DevComponents.AdvTree.Node
        MyNode = AdvTree1.SelectedNode
        ' Only the two root nodes get names starting with B5 or B6, so the panel is shown only for
        ' material nodes.
        If MyNode Is Nothing OrElse MyNode.Name.StartsWith("B5") OrElse MyNode.Name.StartsWith("B6") Then
            PanelFloatArchivio.Visible = False
            Exit Sub
        End If

        Dim wd As Single

        If AdvTree1.VScrollBarVisible Then
            wd = AdvTree1.VScrollBar.Width
        End If

        ' The panel's right edge lines up with the tree's right edge, less the scrollbar width,
        ' and the panel is centred on the node vertically. For example, tree width 300, panel
        ' width 40 and scrollbar 17 give x 243; node Y 100, node height 20 and panel height 30
        ' give y 100+10-15 = 95.
        PanelFloatArchivio.Location = New Point(CInt(((AdvTree1.Width) - PanelFloatArchivio.Width) - wd), CInt(MyNode.Bounds.Location.Y + MyNode.Bounds.Height / 2 - (PanelFloatArchivio.Height / 2)))
        ' If the panel is already showing it is only moved. Otherwise it appears only when the
        ' node is visible in the current view.
        If Not PanelFloatArchivio.Visible Then
            PanelFloatArchivio.Visible = MyNode.IsVisible
        End If

    End Sub

    Private Sub initForm()
        On Error Resume Next

        ' Of the archive buttons, only the transfer button stays visible.
        Call TERMOLOG.Archivi.helper.advTree_SistemaColori14(AdvTree1, False, False, 5)
        btnArc_Edit.Visible = False
        btnArc_Elimina.Visible = False
        btnArc_New.Visible = False
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        With AdvTree1
            ' BeginUpdate batches the rebuild. Under On Error Resume Next a failing line is
            ' skipped, so EndUpdate is still reached.
            .BeginUpdate()
            .Nodes.Clear()
            Dim aaa As New DevComponents.AdvTree.Node("Materiali Prospetto B.5")
            aaa.Name = "B5"
            ' These keep the root references, because aaa is reused for the second root.
            Dim OKB5 = aaa
            .Nodes.Add(aaa)
            aaa = New DevComponents.AdvTree.Node("Intercapedini Prospetto B.6")
            aaa.Name = "B6"
            Dim OKB6 = aaa
            .Nodes.Add(aaa)

            Dim itm As clMaterialeProspettoB5B6
            Dim b As DevComponents.AdvTree.Node
            For Each itm In pMateriali
                b = New DevComponents.AdvTree.Node(itm.Materiale)
                b.Image = My.Resources.Resources.generica_TV
                ' AfterNodeSelect uses this GUID to find the item again.
                b.Tag = itm.GUID
                If itm.intercapedine Then OKB6.Nodes.Add(b) Else OKB5.Nodes.Add(b)
            Next
            .ExpandAll()
            .EndUpdate()
        End With
    End Sub

    Public Sub Registra()

    End Sub


    Private Sub btnArc_Trasferisci_Click(sender As Object, e As EventArgs) Handles btnArc_Trasferisci.Click
        If AdvTree1.SelectedNode IsNot Nothing Then
            RaiseEvent DoubleClickMateriale()
        End If
    End Sub

    Private Sub AdvTree1_Resize(sender As Object, e As EventArgs) Handles AdvTree1.Resize
        PanelFloatArchivio.Visible = False
    End Sub

    Private Sub AdvTree1_NodeClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        FlottanteArchivio_Mostra()
    End Sub

    Private Sub AdvTree1_Scroll(sender As Object, e As ScrollEventArgs) Handles AdvTree1.Scroll
        PanelFloatArchivio.Visible = False
    End Sub

    Private Sub AdvTree1_MouseWheel(sender As Object, e As MouseEventArgs) Handles AdvTree1.MouseWheel
        PanelFloatArchivio.Visible = False
    End Sub

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        Materiale = pMateriali.Find(e.Node.Tag)
    End Sub

    Private Sub AdvTree1_GotFocus(sender As Object, e As EventArgs) Handles AdvTree1.GotFocus
        FlottanteArchivio_Mostra()
    End Sub

    Private Sub AdvTree1_AfterExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
        On Error Resume Next
        PanelFloatArchivio.Visible = False
    End Sub

    Private Sub AdvTree1_AfterCollapse(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
        On Error Resume Next
        PanelFloatArchivio.Visible = False
    End Sub

    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        If AdvTree1.SelectedNode IsNot Nothing Then
            RaiseEvent DoubleClickMateriale()
        End If
    End Sub

    ''' <summary>
    ''' initForm must run after InitializeComponent, because it uses the tree and buttons created
    ''' there.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

End Class
End Namespace
