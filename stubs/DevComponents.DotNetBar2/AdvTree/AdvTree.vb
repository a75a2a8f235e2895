' Stand-in for DevComponents.AdvTree.AdvTree: a Windows Forms TreeView holding Node objects, with the AdvTree selection and expand events.
Namespace DevComponents.AdvTree
    Public Class AdvTree
        Inherits System.Windows.Forms.TreeView
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly _nodes As NodeCollection

        Public Event BeforeExpand As EventHandler(Of AdvTreeNodeCancelEventArgs)
        Public Event AfterNodeSelect As EventHandler(Of AdvTreeNodeEventArgs)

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

        Public Sub New()
            _nodes = New NodeCollection(MyBase.Nodes, Nothing)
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

        ' Searches every level for the first node with the given name.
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
            RaiseEvent AfterNodeSelect(Me, New AdvTreeNodeEventArgs(TryCast(e.Node, Node)))
        End Sub
    End Class
End Namespace
