' Stand-in for DevComponents.AdvTree.Node: a tree node (a Windows Forms TreeNode) with its own child collection and style.
Namespace DevComponents.AdvTree
    Public Class Node
        Inherits System.Windows.Forms.TreeNode

        Private _nodes As NodeCollection
        Private _style As DotNetBar.ElementStyle

        Public ReadOnly Property HasChildNodes As Boolean
            Get
                Return Nodes.Count > 0
            End Get
        End Property

        Public Shadows ReadOnly Property Nodes As NodeCollection
            Get
                If _nodes Is Nothing Then _nodes = New NodeCollection(MyBase.Nodes, Me)
                Return _nodes
            End Get
        End Property

        ' Setting the style's font shows the node in that font.
        Public Sub New()
        End Sub

        Public Sub New(text As String)
            MyBase.New(text)
        End Sub

        ' A named style given to the node shows its font and colours on it.
        Public Property Style As DotNetBar.ElementStyle
            Get
                If _style Is Nothing Then _style = New NodeStyle(Me)
                Return _style
            End Get
            Set(value As DotNetBar.ElementStyle)
                _style = value
                If value Is Nothing Then Return
                If value.Font IsNot Nothing Then NodeFont = value.Font
                If Not value.TextColor.IsEmpty Then ForeColor = value.TextColor
                If Not value.BackColor.IsEmpty Then BackColor = value.BackColor
            End Set
        End Property

        Public Property StyleSelected As DotNetBar.ElementStyle
        Public Property Image As System.Drawing.Image

        Public Property Tooltip As String
            Get
                Return ToolTipText
            End Get
            Set(value As String)
                ToolTipText = value
            End Set
        End Property

        ' The node's cells: the first is the node's own text, the others its columns.
        Public ReadOnly Property Cells As CellCollection
            Get
                If _cells Is Nothing Then
                    _cells = New CellCollection(Me)
                    _cells.Add(New Cell(Text))
                End If
                Return _cells
            End Get
        End Property
        Private _cells As CellCollection
        Public Property ImageExpanded As System.Drawing.Image
        Public Property DragDropEnabled As Boolean = True
        Public Property FullRowBackground As Boolean
        Public Property Selectable As Boolean = True
        Public Property CheckBoxStyle As DotNetBar.eCheckBoxStyle
        Private _checkBoxVisible As Boolean
        ' the collection that holds the node (hidden or not)
        Friend Contenitore As NodeCollection
        Private _nascosto As Boolean

        ' A tree shows check boxes once one of its nodes asks for one (in the tree, or added to it asking: NodeCollection.Add).
        Public Property CheckBoxVisible As Boolean
            Get
                Return _checkBoxVisible
            End Get
            Set(value As Boolean)
                _checkBoxVisible = value
                If value AndAlso TreeView IsNot Nothing Then TreeView.CheckBoxes = True
            End Set
        End Property

        ' A hidden node stays in its parent's Nodes, in its place, and is only not shown.
        Public Property Visible As Boolean
            Get
                Return Not _nascosto
            End Get
            Set(value As Boolean)
                If value = Visible Then Return
                Dim c = Contenitore
                If c Is Nothing AndAlso TypeOf MyBase.Parent Is Node Then c = DirectCast(MyBase.Parent, Node).Nodes
                If c Is Nothing AndAlso TypeOf TreeView Is AdvTree Then c = DirectCast(TreeView, AdvTree).Nodes
                If c IsNot Nothing Then c.Allinea()
                _nascosto = Not value
                If c IsNot Nothing Then c.Mostra(Me, value)
            End Set
        End Property

        ' Place, parent, siblings and removal go by the node's collection, hidden nodes too.
        Public Shadows ReadOnly Property Index As Integer
            Get
                Return If(Contenitore Is Nothing, MyBase.Index, Contenitore.IndexOf(Me))
            End Get
        End Property

        Public Shadows ReadOnly Property NextNode As Node
            Get
                If Contenitore Is Nothing Then Return TryCast(MyBase.NextNode, Node)
                Dim i = Contenitore.IndexOf(Me) + 1
                Return If(i < Contenitore.Count, Contenitore(i), Nothing)
            End Get
        End Property

        Public Shadows ReadOnly Property PrevNode As Node
            Get
                If Contenitore Is Nothing Then Return TryCast(MyBase.PrevNode, Node)
                Dim i = Contenitore.IndexOf(Me) - 1
                Return If(i >= 0, Contenitore(i), Nothing)
            End Get
        End Property

        Public Shadows Sub Remove()
            If Contenitore IsNot Nothing Then Contenitore.Remove(Me) Else MyBase.Remove()
        End Sub

        Public Function Copy() As Node
            Return DirectCast(Clone(), Node)
        End Function

        Public Overloads Sub Expand(action As eTreeAction)
            Expand()
        End Sub

        Public ReadOnly Property TreeControl As AdvTree
            Get
                If TreeView IsNot Nothing OrElse Contenitore Is Nothing Then Return TryCast(TreeView, AdvTree)
                Return If(Contenitore.ParentNode Is Nothing, Contenitore.Albero, Contenitore.ParentNode.TreeControl)
            End Get
        End Property

        Public Property ImageExpandedIndex As Integer
            Get
                Return SelectedImageIndex
            End Get
            Set(value As Integer)
                SelectedImageIndex = value
            End Set
        End Property


        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property

        Private Class NodeStyle
            Inherits DotNetBar.ElementStyle
            Private ReadOnly _owner As Node
            Public Sub New(owner As Node)
                _owner = owner
            End Sub
            Public Overrides Property Font As System.Drawing.Font
                Get
                    Return _owner.NodeFont
                End Get
                Set(value As System.Drawing.Font)
                    _owner.NodeFont = value
                End Set
            End Property
        End Class
        Public ReadOnly Property IsDisplayed As Boolean
            Get
                Return IsVisible
            End Get
        End Property
        ' named by part 007 (Antincendio)
        Public Property ExpandVisibility As eNodeExpandVisibility

        Public Sub CollapseAll()
            Collapse(False)
        End Sub

        Public Function DeepCopy() As Node
            Return Copy()
        End Function

        ''' <summary>The columns of the node's child nodes, and whether their header shows.</summary>
        Public ReadOnly Property NodesColumns As New ColumnHeaderCollection
        Public Property NodesColumnsHeaderVisible As Boolean = True

        ''' <summary>Releases the node: it stays where it is (callers dispose of a node they have just added to a tree,
        ''' or of a root before putting another in its place by index).</summary>
        Public Sub Dispose()
        End Sub

        ' named by part 028 (solar): the parent node, as an AdvTree node
        Public Shadows ReadOnly Property Parent As Node
            Get
                If _nascosto AndAlso Contenitore IsNot Nothing Then Return Contenitore.ParentNode
                Return TryCast(MyBase.Parent, Node)
            End Get
        End Property
    End Class
End Namespace
