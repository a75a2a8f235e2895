' Builds and joins the pipe trees found on one Nevron diagram layer. Update finds root and
' extender shapes through the tag lists given to the constructor, and keeps one tTree per shape in
' dTrees. Roots are keyed by shape UniqueId and extenders by their Guid. The merge routines graft
' a tree under the node of another tree that refers to it and drop its key, repeating until no
' link is left. SetActiveTree pools the trees of several managers, merges them by parent GUID and
' records the tree that holds a given shape.
Imports Nevron.Diagram

Namespace TERMOLOG.RetiGas

    <Serializable()>
    Public Class tTreeManager
        'Account all the tree found in the layer
        Private dTrees As Dictionary(Of String, tTree)
        Private pExtenderTag As Object
        Private pLayer As NLayer
        Private pRootTag As Object
        Private pTree As tTree
        Public quota As Double
        Public ReadOnly Property ActiveTree As tTree
            Get
                Return pTree
            End Get
        End Property

        ''' <summary>
        ''' Returns the live dictionary, so any change a caller makes alters this manager's trees.
        ''' </summary>
        Public ReadOnly Property Trunk As Dictionary(Of String, tTree)
            Get
                Return dTrees
            End Get
        End Property

        Public Sub New(Layer As NLayer, RootTag As Object, ExtenderTag As Object)
            pExtenderTag = ExtenderTag
            pLayer = Layer
            pRootTag = RootTag

            dTrees = New Dictionary(Of String, tTree)
        End Sub

        ''' <summary>
        ''' Results are grouped by tag entry in list order, not by layer order.
        ''' </summary>
        Private Function FindExtenderShapes() As List(Of NShape)
            Dim TagList As New List(Of Object)

            Dim ret As New List(Of NShape)

            If TypeOf pExtenderTag Is Array Then
                TagList.AddRange(pExtenderTag)
            Else
                TagList.Add(pExtenderTag)
            End If

            For Each t As Object In TagList
                For Each R As NDiagramElement In pLayer.Children(Nothing)
                    If TypeOf R Is NShape Then
                        Dim S As NShape = R
                        ' A String tag must equal the entry, and any other tag matches when its
                        ' runtime type is exactly the entry. With {"tContatore",
                        ' GetType(tContatore)}, a shape tagged "tContatore" and a shape tagged
                        ' with a tContatore object both match. Subclass instances do not match.
                        If (S.Tag IsNot Nothing AndAlso S.Tag.GetType.Equals(GetType(String)) AndAlso S.Tag.Equals(t)) _
                        Or (S.Tag IsNot Nothing AndAlso Not S.Tag.GetType.Equals(GetType(String)) AndAlso S.Tag.GetType.Equals(t)) Then
                            ret.Add(S)
                        End If
                    End If

                Next
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Uses the same matching rule as FindExtenderShapes, applied to pRootTag.
        ''' </summary>
        Private Function FindRootShapes() As List(Of NShape)
            Dim TagList As New List(Of Object)
            Dim ret As New List(Of NShape)

            If TypeOf pRootTag Is Array Then
                TagList.AddRange(pRootTag)
            Else
                TagList.Add(pRootTag)
            End If

            For Each t As Object In TagList
                For Each R As NDiagramElement In pLayer.Children(Nothing)
                    If TypeOf R Is NShape Then
                        Dim S As NShape = R
                        If (S.Tag IsNot Nothing AndAlso S.Tag.GetType.Equals(GetType(String)) AndAlso S.Tag.Equals(t)) _
                        Or (S.Tag IsNot Nothing AndAlso Not S.Tag.GetType.Equals(GetType(String)) AndAlso S.Tag.GetType.Equals(t)) Then
                            ret.Add(S)
                        End If
                    End If
                Next
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Trees are refreshed first so the search sees the current layer. The first tree in
        ''' dictionary order that contains the shape wins, and Nothing comes back if none does.
        ''' </summary>
        Private Function FindTreeFromShape(shape As NShape) As tTree
            Update() 'Update nodes before search
            For Each t As tTree In dTrees.Values
                If t.ContainShape(shape) Then Return t
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' No refresh is done here; the first tree holding the GUID is returned, otherwise Nothing.
        ''' </summary>
        Private Function FindTreeFromGUID(guid As String) As tTree
            For Each t As tTree In dTrees.Values
                If t.ContainGUID(guid) Then Return t
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Links trees through a node's ChildGUID. When a node tagged tVerso, tPassante, tTpassante
        ''' or tCPassante names the key of another tree, that tree's root becomes a child of the
        ''' node and its key is removed. The scan then restarts from the first tree, because the
        ''' dictionary has changed. The method ends after a full pass that grafts nothing.
        ''' </summary>
        Public Sub MergeTrees()
            Dim GUID As String
            Do While True
                Dim i As Integer = 0
                If dTrees.Count = 0 Then Exit Sub
                Do While True
                    'Selezione del root di tree t
                    Dim t As tTree = dTrees.ElementAt(i).Value
                    GUID = dTrees.ElementAt(i).Key
                    ' The temporary TreeView only gives GetAllNodes a collection to walk over this
                    ' tree's nodes.
                    Dim tv As New TreeView
                    tv.Nodes.Add(t.TreeView)

                    For Each n As TreeNode In GetAllNodes(tv)
                        If TypeOf n.Tag Is tVerso Then
                            Dim _n As tVerso = n.Tag
                            If dTrees.ContainsKey(_n.ChildGUID) Then
                                Dim t0 As tTree = t
                                Dim TChild As tTree = dTrees(_n.ChildGUID)

                                ' For example, if tree A holds a tPassante whose ChildGUID is B's
                                ' key, B's whole root hangs under that node and B leaves dTrees,
                                ' so only A stays as a separate entry.
                                t0.FindNode(_n.Shape).AddChild(TChild.GetRoot)
                                ' The merged tree is stored again under its root shape's UniqueId
                                ' only when that key is already in use, so no second key holds it.
                                If dTrees.ContainsKey(t0.GetRoot.Elemento.Shape.UniqueId.ToString) Then dTrees(t0.GetRoot.Elemento.Shape.UniqueId.ToString) = t0
                                dTrees.Remove(_n.ChildGUID)

                                ' Jumps to the end of the outer loop body, so i starts again at 0
                                ' on the reduced dictionary instead of continuing with stale
                                ' positions.
                                GoTo STPCICLO
                            End If
                        End If

                        If TypeOf n.Tag Is tPassante Then
                            Dim _n As tPassante = n.Tag
                            If dTrees.ContainsKey(_n.ChildGUID) Then
                                Dim t0 As tTree = t
                                Dim TChild As tTree = dTrees(_n.ChildGUID)

                                t0.FindNode(_n.Shape).AddChild(TChild.GetRoot)
                                If dTrees.ContainsKey(t0.GetRoot.Elemento.Shape.UniqueId.ToString) Then dTrees(t0.GetRoot.Elemento.Shape.UniqueId.ToString) = t0
                                dTrees.Remove(_n.ChildGUID)

                                GoTo STPCICLO
                            End If
                        End If

                        If TypeOf n.Tag Is tTpassante Then
                            Dim _n As tTpassante = n.Tag
                            If dTrees.ContainsKey(_n.ChildGUID) Then
                                Dim t0 As tTree = t
                                Dim TChild As tTree = dTrees(_n.ChildGUID)

                                t0.FindNode(_n.Shape).AddChild(TChild.GetRoot)
                                If dTrees.ContainsKey(t0.GetRoot.Elemento.Shape.UniqueId.ToString) Then dTrees(t0.GetRoot.Elemento.Shape.UniqueId.ToString) = t0
                                dTrees.Remove(_n.ChildGUID)

                                GoTo STPCICLO
                            End If
                        End If

                        If TypeOf n.Tag Is tCPassante Then
                            Dim _n As tCPassante = n.Tag
                            If dTrees.ContainsKey(_n.ChildGUID) Then
                                Dim t0 As tTree = t
                                Dim TChild As tTree = dTrees(_n.ChildGUID)

                                t0.FindNode(_n.Shape).AddChild(TChild.GetRoot)
                                If dTrees.ContainsKey(t0.GetRoot.Elemento.Shape.UniqueId.ToString) Then dTrees(t0.GetRoot.Elemento.Shape.UniqueId.ToString) = t0
                                dTrees.Remove(_n.ChildGUID)

                                GoTo STPCICLO
                            End If
                        End If
                    Next

                    ' Reaching the last tree without a graft ends the inner loop, and Exit Do
                    ' below then ends the whole merge.
                    i = i + 1
                    If i > dTrees.Count - 1 Then Exit Do
                Loop

                Exit Do
STPCICLO:
            Loop
        End Sub

        ''' <summary>
        ''' Links trees by GUID instead of ChildGUID. A node whose own Guid is a key in dTrees is
        ''' the root of a separate tree. That tree is attached under the node whose GUID equals the
        ''' node's ParentGuid, searched across all trees. If no tree holds the parent, the node is
        ''' skipped and the scan continues.
        ''' </summary>
        Public Sub MergeTrees2()
            Dim GUID As String

            Do While True
                Dim i As Integer = 0
                If dTrees.Count = 0 Then Exit Sub
                Do While True
                    'Selezione del root di tree t
                    Dim t As tTree = dTrees.ElementAt(i).Value
                    GUID = dTrees.ElementAt(i).Key
                    Dim tv As New TreeView
                    tv.Nodes.Add(t.TreeView)

                    For Each n As TreeNode In GetAllNodes(tv)
                        If TypeOf n.Tag Is tProviene Then
                            Dim _n As tProviene = n.Tag
                            ' For example, tree R holds a node with Guid P, and extender tree E is
                            ' keyed X with a tProviene root whose Guid is X and ParentGuid is P.
                            ' Scanning E finds X in dTrees and R as holder of P, so E's root goes
                            ' under P and X is removed.
                            If dTrees.ContainsKey(_n.Guid) Then
                                Dim t0 As tTree = FindTreeFromGUID(_n.ParentGuid)
                                Dim TChild As tTree = dTrees(_n.Guid)

                                If t0 IsNot Nothing Then
                                    t0.FindNodeGUID(_n.ParentGuid).AddChild(TChild.GetRoot)
                                    If dTrees.ContainsKey(t0.GetRoot.Elemento.Shape.UniqueId.ToString) Then dTrees(t0.GetRoot.Elemento.Shape.UniqueId.ToString) = t0
                                    dTrees.Remove(_n.Guid)

                                    GoTo STPCICLO
                                End If
                            End If
                        End If

                        If TypeOf n.Tag Is tPassante Then
                            Dim _n As tPassante = n.Tag
                            ' Unlike the tProviene case, the three other tag kinds also compare
                            ' ParentGuid before any merge.
                            If dTrees.ContainsKey(_n.Guid) AndAlso _n.ParentGuid <> "00000000-0000-0000-0000-000000000000" Then
                                Dim t0 As tTree = FindTreeFromGUID(_n.ParentGuid)
                                Dim TChild As tTree = dTrees(_n.Guid)

                                If t0 IsNot Nothing Then
                                    t0.FindNodeGUID(_n.ParentGuid).AddChild(TChild.GetRoot)
                                    If dTrees.ContainsKey(t0.GetRoot.Elemento.Shape.UniqueId.ToString) Then dTrees(t0.GetRoot.Elemento.Shape.UniqueId.ToString) = t0
                                    dTrees.Remove(_n.Guid)

                                    GoTo STPCICLO
                                End If
                            End If
                        End If

                        If TypeOf n.Tag Is tTpassante Then
                            Dim _n As tTpassante = n.Tag
                            If dTrees.ContainsKey(_n.Guid) AndAlso _n.ParentGuid <> "00000000-0000-0000-0000-000000000000" Then
                                Dim t0 As tTree = FindTreeFromGUID(_n.ParentGuid)
                                Dim TChild As tTree = dTrees(_n.Guid)

                                If t0 IsNot Nothing Then
                                    t0.FindNodeGUID(_n.ParentGuid).AddChild(TChild.GetRoot)
                                    If dTrees.ContainsKey(t0.GetRoot.Elemento.Shape.UniqueId.ToString) Then dTrees(t0.GetRoot.Elemento.Shape.UniqueId.ToString) = t0
                                    dTrees.Remove(_n.Guid)

                                    GoTo STPCICLO
                                End If
                            End If
                        End If

                        If TypeOf n.Tag Is tCPassante Then
                            Dim _n As tCPassante = n.Tag
                            If dTrees.ContainsKey(_n.Guid) AndAlso _n.ParentGuid <> "00000000-0000-0000-0000-000000000000" Then
                                Dim t0 As tTree = FindTreeFromGUID(_n.ParentGuid)
                                Dim TChild As tTree = dTrees(_n.Guid)

                                If t0 IsNot Nothing Then
                                    t0.FindNodeGUID(_n.ParentGuid).AddChild(TChild.GetRoot)
                                    If dTrees.ContainsKey(t0.GetRoot.Elemento.Shape.UniqueId.ToString) Then dTrees(t0.GetRoot.Elemento.Shape.UniqueId.ToString) = t0
                                    dTrees.Remove(_n.Guid)

                                    GoTo STPCICLO
                                End If
                            End If
                        End If
                    Next

                    i = i + 1
                    If i > dTrees.Count - 1 Then Exit Do
                Loop

                Exit Do
STPCICLO:
            Loop
        End Sub

        ''' <summary>
        ''' Flattens the nodes depth first, with each node before its children, so a root with
        ''' children a (holding b) and c yields root, a, b, c.
        ''' </summary>
        Protected Function GetAllNodes(tv As TreeView) As List(Of TreeNode)
            'Serve per il controllo, dato che si pensa che la ricerca sia meno efficiente
            Dim AllNodes As New List(Of TreeNode)

            For i As Integer = 0 To tv.Nodes.Count - 1
                GetAllNodes(tv.Nodes(i), AllNodes)
            Next i

            Return AllNodes
        End Function

        Protected Sub GetAllNodes(subRoot As TreeNode, allNodes As List(Of TreeNode))
            'Serve per il controllo, dato che si pensa che la ricerca sia meno efficiente
            If subRoot Is Nothing Then Exit Sub

            allNodes.Add(subRoot)

            For i As Integer = 0 To subRoot.Nodes.Count - 1
                GetAllNodes(subRoot.Nodes(i), allNodes)
            Next i
        End Sub

        ''' <summary>
        ''' Every manager is refreshed, then their trees are pooled. On a duplicate key, the first
        ''' manager in the list wins.
        ''' </summary>
        Public Sub SetActiveTree(Shape As NShape, treemanagers As List(Of tTreeManager))
            Dim masterdictionary As New Dictionary(Of String, tTree)

            For Each tm As tTreeManager In treemanagers
                tm.Update()
                For Each kvp As KeyValuePair(Of String, tTree) In tm.dTrees
                    If Not masterdictionary.ContainsKey(kvp.Key) Then masterdictionary.Add(kvp.Key, kvp.Value)
                Next
            Next

            ' This manager's own trees survive only if it is itself in treemanagers, because the
            ' pooled dictionary replaces them.
            dTrees = masterdictionary

            MergeTrees2()

            ' The first tree in pool order containing the shape becomes active. If none does,
            ' ActiveTree keeps its previous value.
            For Each t As tTree In dTrees.Values
                If t.ContainShape(Shape, t.GetRoot) Then
                    pTree = t
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Existing trees are rebuilt in place and new shapes add trees. Nothing is ever removed
        ''' here, so a shape deleted from the layer keeps its entry.
        ''' </summary>
        Public Sub Update()
            For Each S As NShape In FindRootShapes()
                If Not dTrees.ContainsKey(S.UniqueId.ToString) Then
                    Dim t As New tTree(S, pLayer)
                    t.Update()
                    dTrees.Add(S.UniqueId.ToString, t)
                Else
                    dTrees(S.UniqueId.ToString).Update()
                End If
            Next

            ' Extender trees are keyed by the extender's Guid rather than by UniqueId, which is
            ' the key MergeTrees2 looks up through a node's Guid. Shapes whose tag does not cast
            ' to tExtender, such as string tags, are ignored. Each accepted extender starts as the
            ' root of its own tree until a merge grafts it.
            For Each S As NShape In FindExtenderShapes()
                Dim Extender As tExtender = TryCast(S.Tag, tExtender)
                If Extender IsNot Nothing AndAlso Extender.ParentGuid <> "00000000-0000-0000-0000-000000000000" Then
                    If Not dTrees.ContainsKey(Extender.Guid) Then
                        Dim t As New tTree(S, pLayer)
                        t.Update()
                        dTrees.Add(Extender.Guid, t)
                    Else
                        dTrees(Extender.Guid).Update()
                    End If
                End If
            Next
        End Sub
    End Class

End Namespace
