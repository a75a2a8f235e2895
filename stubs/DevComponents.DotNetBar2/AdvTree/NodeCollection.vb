' Stand-in for DevComponents.AdvTree.NodeCollection: the child nodes of a tree or of a node. A hidden node stays in its
' collection (in its place, by index) and is only left out of the nodes the tree view shows.
Namespace DevComponents.AdvTree
    Public Class NodeCollection
        Implements IEnumerable

        ' The nodes of a tree or node, hidden ones too (what the tree view shows, _shown, is the visible ones in the
        ' same order), or a plain list of nodes that stay where they are (_shown Nothing).
        Private ReadOnly _inner As New List(Of Node)
        Private ReadOnly _shown As System.Windows.Forms.TreeNodeCollection

        Public ReadOnly Property ParentNode As Node

        Public Sub New(inner As System.Windows.Forms.TreeNodeCollection, parent As Node)
            _shown = inner
            ParentNode = parent
            For Each n In inner.OfType(Of Node)()
                _inner.Add(n)
                n.Contenitore = Me
            Next
        End Sub

        ''' <summary>A collection of its own, in no tree (nodes kept for a list): adding a node of a tree leaves it in its
        ''' tree.</summary>
        Public Sub New()
        End Sub

        ' the tree whose nodes these are (top level)
        Friend Property Albero As AdvTree

        Public ReadOnly Property Count As Integer
            Get
                Allinea()
                Return _inner.Count
            End Get
        End Property

        ' Setting it puts the node in place of the one at index.
        Default Public Property Item(index As Integer) As Node
            Get
                Allinea()
                Return _inner(index)
            End Get
            Set(value As Node)
                If _shown Is Nothing Then
                    _inner(index) = value
                    Return
                End If
                Remove(Item(index))
                Insert(index, value)
            End Set
        End Property

        Public Function Add(n As Node) As Integer
            If _shown Is Nothing Then
                _inner.Add(n)
                Return _inner.Count - 1
            End If
            Stacca(n)
            _inner.Add(n)
            n.Contenitore = Me
            If n.Visible Then _shown.Add(n)
            If n.CheckBoxVisible AndAlso n.TreeView IsNot Nothing Then n.TreeView.CheckBoxes = True
            Return _inner.Count - 1
        End Function

        Public Sub AddRange(nodes As Node())
            If _shown Is Nothing Then
                _inner.AddRange(nodes)
                Return
            End If
            For Each n In nodes
                Stacca(n)
                n.Contenitore = Me
            Next
            _inner.AddRange(nodes)
            _shown.AddRange(nodes.Where(Function(n) n.Visible).ToArray())
        End Sub

        Public Sub Remove(n As Node)
            Allinea()
            _inner.Remove(n)
            If _shown Is Nothing Then Return
            If n.Contenitore Is Me Then n.Contenitore = Nothing
            If _shown.Contains(n) Then _shown.Remove(n)
        End Sub

        Public Function IndexOf(n As Node) As Integer
            Allinea()
            Return _inner.IndexOf(n)
        End Function

        Public Sub Insert(index As Integer, n As Node)
            If _shown Is Nothing Then
                _inner.Insert(index, n)
                Return
            End If
            Stacca(n)
            Allinea()
            index = Math.Min(index, _inner.Count)
            _inner.Insert(index, n)
            n.Contenitore = Me
            If n.Visible Then _shown.Insert(PostoMostrato(index), n)
        End Sub

        ' The nodes in the order the comparer gives.
        Public Sub Sort(comparer As IComparer)
            Allinea()
            Dim a = _inner.ToArray()
            Array.Sort(a, comparer)
            _inner.Clear()
            _inner.AddRange(a)
            If _shown Is Nothing Then Return
            _shown.Clear()
            _shown.AddRange(a.Where(Function(n) n.Visible).ToArray())
        End Sub

        Public Sub Clear()
            If _shown IsNot Nothing Then
                For Each n In _inner
                    If n.Contenitore Is Me Then n.Contenitore = Nothing
                Next
                _shown.Clear()
            End If
            _inner.Clear()
        End Sub

        ' Nodes whose Name equals the key (regardless of case, hidden ones too), on this level or (searchAllChildren) on
        ' every level below.
        Public Function Find(key As String, searchAllChildren As Boolean) As Node()
            Allinea()
            Dim r As New List(Of Node)
            For Each n As Node In _inner
                If String.Equals(n.Name, key, StringComparison.OrdinalIgnoreCase) Then r.Add(n)
            Next
            If searchAllChildren Then
                For Each n As Node In _inner.ToArray()
                    r.AddRange(n.Nodes.Find(key, True))
                Next
            End If
            Return r.ToArray()
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Allinea()
            Return _inner.ToArray().GetEnumerator()
        End Function

        ''' <summary>Whether the node is one of this collection's.</summary>
        Public Function Contains(n As Node) As Boolean
            Return IndexOf(n) >= 0
        End Function

        ' A node hidden or shown again (the list aligned before its flag changed): out of the tree view, or back in it
        ' after the visible nodes before it.
        Friend Sub Mostra(n As Node, visibile As Boolean)
            If _shown Is Nothing Then Return
            If Not visibile Then
                If _shown.Contains(n) Then _shown.Remove(n)
            ElseIf Not _shown.Contains(n) Then
                Dim i = _inner.IndexOf(n)
                If i >= 0 Then _shown.Insert(PostoMostrato(i), n)
            End If
        End Sub

        ' where the node at place i goes among the shown ones
        Private Function PostoMostrato(i As Integer) As Integer
            Return _inner.Take(i).Count(Function(x) x.Visible)
        End Function

        ' a node that a collection holds leaves it first (a node has one place)
        Private Sub Stacca(n As Node)
            If n.Contenitore IsNot Nothing Then n.Contenitore.Remove(n)
        End Sub

        ' The shown nodes changed by the tree view's own calls (a TreeNode's Remove, ...): the list takes them as they are,
        ' each hidden node staying after the node it followed.
        Friend Sub Allinea()
            If _shown Is Nothing Then Return
            Dim k = 0
            Dim uguali = True
            For Each n In _inner
                If Not n.Visible Then Continue For
                If k >= _shown.Count OrElse _shown(k) IsNot n Then
                    uguali = False
                    Exit For
                End If
                k += 1
            Next
            If uguali AndAlso k = _shown.Count Then Return
            Dim mostrati = _shown.OfType(Of Node)().ToList()
            Dim nascostiDopo As New Dictionary(Of Node, List(Of Node))
            Dim inTesta As New List(Of Node)
            Dim precedente As Node = Nothing
            For Each n In _inner
                If n.Visible Then
                    If mostrati.Contains(n) Then precedente = n
                    Continue For
                End If
                If precedente Is Nothing Then
                    inTesta.Add(n)
                Else
                    If Not nascostiDopo.ContainsKey(precedente) Then nascostiDopo(precedente) = New List(Of Node)
                    nascostiDopo(precedente).Add(n)
                End If
            Next
            For Each n In _inner
                If n.Visible AndAlso Not mostrati.Contains(n) AndAlso n.Contenitore Is Me Then n.Contenitore = Nothing
            Next
            _inner.Clear()
            _inner.AddRange(inTesta)
            For Each n In mostrati
                _inner.Add(n)
                n.Contenitore = Me
                If nascostiDopo.ContainsKey(n) Then _inner.AddRange(nascostiDopo(n))
            Next
        End Sub
    End Class
End Namespace
