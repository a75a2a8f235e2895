' Stand-in for DevComponents.AdvTree.NodeCollection: the child nodes of a tree or of a node.
Namespace DevComponents.AdvTree
    Public Class NodeCollection
        Implements IEnumerable

        Private ReadOnly _inner As System.Windows.Forms.TreeNodeCollection

        Public ReadOnly Property ParentNode As Node

        Public Sub New(inner As System.Windows.Forms.TreeNodeCollection, parent As Node)
            _inner = inner
            ParentNode = parent
        End Sub

        ''' <summary>A collection of its own, in no tree (nodes kept for a list).</summary>
        Public Sub New()
            Me.New(New System.Windows.Forms.TreeView().Nodes, Nothing)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _inner.Count
            End Get
        End Property

        ' Setting it puts the node in place of the one at index.
        Default Public Property Item(index As Integer) As Node
            Get
                Return DirectCast(_inner(index), Node)
            End Get
            Set(value As Node)
                _inner(index) = value
            End Set
        End Property

        Public Function Add(n As Node) As Integer
            Return _inner.Add(n)
        End Function

        Public Sub AddRange(nodes As Node())
            _inner.AddRange(nodes)
        End Sub

        Public Sub Remove(n As Node)
            _inner.Remove(n)
        End Sub

        Public Function IndexOf(n As Node) As Integer
            Return _inner.IndexOf(n)
        End Function

        Public Sub Insert(index As Integer, n As Node)
            _inner.Insert(index, n)
        End Sub

        ' The nodes in the order the comparer gives.
        Public Sub Sort(comparer As IComparer)
            Dim a = _inner.Cast(Of Object)().ToArray()
            Array.Sort(a, comparer)
            _inner.Clear()
            For Each n As Node In a
                _inner.Add(n)
            Next
        End Sub

        Public Sub Clear()
            _inner.Clear()
        End Sub

        ' Nodes whose Name equals the key, on this level or (searchAllChildren) on every level below.
        Public Function Find(key As String, searchAllChildren As Boolean) As Node()
            Return _inner.Find(key, searchAllChildren).OfType(Of Node)().ToArray()
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _inner.GetEnumerator()
        End Function

        ''' <summary>Whether the node is one of this collection's.</summary>
        Public Function Contains(n As Node) As Boolean
            Return IndexOf(n) >= 0
        End Function
    End Class
End Namespace
