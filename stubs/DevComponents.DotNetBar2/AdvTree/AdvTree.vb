' Stand-in for DevComponents.AdvTree.AdvTree: a Windows Forms TreeView holding Node objects, with the AdvTree selection, check, mouse, drag and expand events.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Inherits System.Windows.Forms.TreeView
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly _nodes As NodeCollection

        Public Event BeforeExpand As EventHandler(Of AdvTreeNodeCancelEventArgs)
        Public Event AfterNodeSelect As EventHandler(Of AdvTreeNodeEventArgs)
        Public Event BeforeNodeSelect As EventHandler(Of AdvTreeNodeCancelEventArgs)
        Public Event SelectionChanged As EventHandler
        Public Event SelectedIndexChanged As EventHandler
        Public Event NodeClick As EventHandler(Of TreeNodeMouseEventArgs)
        Public Event NodeDoubleClick As EventHandler(Of TreeNodeMouseEventArgs)
        Public Event NodeMouseDown As EventHandler(Of TreeNodeMouseEventArgs)
        Public Event NodeMouseMove As EventHandler(Of TreeNodeMouseEventArgs)
        Public Event NodeDragFeedback As EventHandler(Of TreeDragFeedbackEventArgs)
        Public Shadows Event AfterCheck As EventHandler(Of AdvTreeCellEventArgs)
        Public Event Scroll As System.Windows.Forms.ScrollEventHandler

        Public ReadOnly Property Styles As New DotNetBar.ElementStyleCollection
        Public Property TileSize As System.Drawing.Size
        Public Property NodeSpacing As Integer
        Public Property SelectionBox As Boolean
        Public Property TileGroupLineColor As System.Drawing.Color
        Public Property GridColumnLines As Boolean
        Public Property ColumnsVisible As Boolean
        Public ReadOnly Property BackgroundStyle As New DotNetBar.ElementStyle
        Public ReadOnly Property Columns As New ColumnHeaderCollection
        Public Property ColumnStyleNormal As DotNetBar.ElementStyle
        Public Property ColumnsBackgroundStyle As DotNetBar.ElementStyle
        Public Property NodeStyle As DotNetBar.ElementStyle
        Public Property NodesConnector As New NodeConnector
        Public Property GridRowLines As Boolean
        Public Property GridLinesColor As System.Drawing.Color
        Public Property ExpandButtonType As eExpandButtonType
        Public Property ExpandBackColor As System.Drawing.Color
        Public Property LicenseKey As String
        Public Property View As eView
        Public Property MultiSelect As Boolean
        Public Property ExpandWidth As Integer
        Public Property ExpandButtonSize As System.Drawing.Size
        Public Property AllowExternalDrop As Boolean = True
        Public Property DragDropNodeCopyEnabled As Boolean = True
        Public Property MultiNodeDragDropAllowed As Boolean = True
        Public Property PaintDragDropInsertMarker As Boolean = True
        Public Property SelectionBoxStyle As eSelectionStyle
        Public Property CellHorizontalSpacing As Integer
        Public Property AllowUserToResizeColumns As Boolean = True
        Public Property AllowUserToReorderColumns As Boolean = True

        ' On by default, as in AdvTree: a node dragged out of the tree carries itself (OnItemDrag).
        Private _dragDropEnabled As Boolean = True
        Public Property DragDropEnabled As Boolean
            Get
                Return _dragDropEnabled
            End Get
            Set(value As Boolean)
                _dragDropEnabled = value
                AllowDrop = value
            End Set
        End Property

        Public Property CellEdit As Boolean
            Get
                Return LabelEdit
            End Get
            Set(value As Boolean)
                LabelEdit = value
            End Set
        End Property

        ' The tree selects one node at a time: the selected one, if any (a list in no tree: the node stays in this tree).
        Public ReadOnly Property SelectedNodes As NodeCollection
            Get
                Dim r As New NodeCollection
                If SelectedNode IsNot Nothing Then r.Add(SelectedNode)
                Return r
            End Get
        End Property

        ' The checked nodes of every level, in tree order.
        Public ReadOnly Property CheckedNodes As List(Of Node)
            Get
                Return AllNodes(_nodes).Where(Function(n) n.Checked).ToList()
            End Get
        End Property

        Private Shared Function AllNodes(c As NodeCollection) As IEnumerable(Of Node)
            Return c.Cast(Of Node)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
        End Function

        ' Searches every level for the first node with the given text.
        Public Function FindNodeByText(text As String) As Node
            Return AllNodes(_nodes).FirstOrDefault(Function(n) n.Text = text)
        End Function

        Public Sub ClearAndDisposeAllNodes()
            _nodes.Clear()
        End Sub

        Public Sub New()
            _nodes = New NodeCollection(MyBase.Nodes, Nothing) With {.Albero = Me}
            Columns.Tree = Me
            DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        End Sub

        Public Shadows ReadOnly Property Nodes As NodeCollection
            Get
                Return _nodes
            End Get
        End Property

        Public Shadows Property SelectedNode As Node
            Get
                Return TryCast(MyBase.SelectedNode, Node)
            End Get
            Set(value As Node)
                MyBase.SelectedNode = value
            End Set
        End Property

        ' Searches every level for the first node with the given name (hidden nodes too).
        Public Function FindNodeByName(name As String) As Node
            Dim found As Node() = _nodes.Find(name, True)
            Return If(found.Length > 0, found(0), Nothing)
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnBeforeExpand(e As System.Windows.Forms.TreeViewCancelEventArgs)
            MyBase.OnBeforeExpand(e)
            Dim a As New AdvTreeNodeCancelEventArgs(TryCast(e.Node, Node))
            RaiseEvent BeforeExpand(Me, a)
            e.Cancel = e.Cancel OrElse a.Cancel
        End Sub

        Protected Overrides Sub OnAfterSelect(e As System.Windows.Forms.TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            RaiseEvent AfterNodeSelect(Me, New AdvTreeNodeEventArgs(TryCast(e.Node, Node)) With {.Action = ToAction(e.Action)})
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
            RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnBeforeSelect(e As System.Windows.Forms.TreeViewCancelEventArgs)
            MyBase.OnBeforeSelect(e)
            Dim a As New AdvTreeNodeCancelEventArgs(TryCast(e.Node, Node)) With {.Action = ToAction(e.Action)}
            RaiseEvent BeforeNodeSelect(Me, a)
            e.Cancel = e.Cancel OrElse a.Cancel
        End Sub

        Protected Overrides Sub OnAfterCheck(e As System.Windows.Forms.TreeViewEventArgs)
            MyBase.OnAfterCheck(e)
            Dim n = TryCast(e.Node, Node)
            If n IsNot Nothing Then RaiseEvent AfterCheck(Me, New AdvTreeCellEventArgs(ToAction(e.Action), n.Cells(0)))
        End Sub

        Private Shared Function ToAction(a As System.Windows.Forms.TreeViewAction) As eTreeAction
            Select Case a
                Case System.Windows.Forms.TreeViewAction.ByKeyboard : Return eTreeAction.Keyboard
                Case System.Windows.Forms.TreeViewAction.ByMouse : Return eTreeAction.Mouse
                Case System.Windows.Forms.TreeViewAction.Expand : Return eTreeAction.Expand
                Case System.Windows.Forms.TreeViewAction.Collapse : Return eTreeAction.Collapse
                Case Else : Return eTreeAction.Code
            End Select
        End Function

        Private Function MouseArgs(e As System.Windows.Forms.MouseEventArgs) As TreeNodeMouseEventArgs
            Dim n = TryCast(GetNodeAt(e.X, e.Y), Node)
            Return If(n Is Nothing, Nothing, New TreeNodeMouseEventArgs(n, e.Button, e.Clicks, e.X, e.Y))
        End Function

        Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim a = MouseArgs(e)
            If a IsNot Nothing Then RaiseEvent NodeMouseDown(Me, a)
        End Sub

        Protected Overrides Sub OnMouseMove(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim a = MouseArgs(e)
            If a IsNot Nothing Then RaiseEvent NodeMouseMove(Me, a)
        End Sub

        Protected Overrides Sub OnNodeMouseClick(e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            Dim n = TryCast(e.Node, Node)
            If n IsNot Nothing Then RaiseEvent NodeClick(Me, New TreeNodeMouseEventArgs(n, e.Button, e.Clicks, e.X, e.Y))
        End Sub

        Protected Overrides Sub OnNodeMouseDoubleClick(e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseDoubleClick(e)
            Dim n = TryCast(e.Node, Node)
            If n IsNot Nothing Then RaiseEvent NodeDoubleClick(Me, New TreeNodeMouseEventArgs(n, e.Button, e.Clicks, e.X, e.Y))
        End Sub

        ''' <summary>A node dragged over the tree asks NodeDragFeedback whether it may be dropped on the node under the mouse.</summary>
        Protected Overrides Sub OnDragOver(e As System.Windows.Forms.DragEventArgs)
            MyBase.OnDragOver(e)
            Dim dragged = TryCast(e.Data.GetData(GetType(Node)), Node)
            If dragged Is Nothing Then Return
            Dim p = PointToClient(New System.Drawing.Point(e.X, e.Y))
            Dim a As New TreeDragFeedbackEventArgs(dragged, TryCast(GetNodeAt(p), Node))
            RaiseEvent NodeDragFeedback(Me, a)
            e.Effect = If(a.AllowDrop, System.Windows.Forms.DragDropEffects.Move, System.Windows.Forms.DragDropEffects.None)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            MyBase.WndProc(m)
            ' WM_HSCROLL, WM_VSCROLL, WM_MOUSEWHEEL
            If m.Msg = &H114 OrElse m.Msg = &H115 OrElse m.Msg = &H20A Then
                Dim o = If(m.Msg = &H114, System.Windows.Forms.ScrollOrientation.HorizontalScroll, System.Windows.Forms.ScrollOrientation.VerticalScroll)
                RaiseEvent Scroll(Me, New System.Windows.Forms.ScrollEventArgs(System.Windows.Forms.ScrollEventType.ThumbPosition, 0, 0, o))
            End If
        End Sub
        Public ReadOnly Property VScrollBar As System.Windows.Forms.VScrollBar = New System.Windows.Forms.VScrollBar()
        
        Public ReadOnly Property VScrollBarVisible As Boolean
            Get
                Return ClientSize.Height < Nodes.Cast(Of System.Windows.Forms.TreeNode).Sum(Function(n) n.Bounds.Height)
            End Get
        End Property
        ' named by part 007 (Antincendio)
        Public Property SelectionFocusAware As Boolean = True
    End Class
End Namespace
