' Stand-in for DevComponents.AdvTree.NodeCollection: the child nodes of a tree or of a node.
Namespace DevComponents.AdvTree
    Public Class NodeCollection
        Implements IEnumerable

        ' The nodes of a tree or node (a TreeNodeCollection), or a plain list of nodes that stay where they are.
        Private ReadOnly _inner As System.Collections.IList

        Public ReadOnly Property ParentNode As Node

        Public Sub New(inner As System.Windows.Forms.TreeNodeCollection, parent As Node)
            _inner = inner
            ParentNode = parent
        End Sub

        ''' <summary>A collection of its own, in no tree (nodes kept for a list): adding a node of a tree leaves it in its
        ''' tree.</summary>
        Public Sub New()
            _inner = New List(Of Node)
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
            Dim t = TryCast(_inner, System.Windows.Forms.TreeNodeCollection)
            If t IsNot Nothing Then
                t.AddRange(nodes)
            Else
                For Each n In nodes
                    _inner.Add(n)
                Next
            End If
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
            Dim t = TryCast(_inner, System.Windows.Forms.TreeNodeCollection)
            If t IsNot Nothing Then Return t.Find(key, searchAllChildren).OfType(Of Node)().ToArray()
            ' a list: its nodes of that name (as a tree's, regardless of case), then those below them
            Dim r As New List(Of Node)
            For Each n As Node In _inner
                If String.Equals(n.Name, key, StringComparison.OrdinalIgnoreCase) Then r.Add(n)
            Next
            If searchAllChildren Then
                For Each n As Node In _inner
                    r.AddRange(n.Nodes.Find(key, True))
                Next
            End If
            Return r.ToArray()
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
