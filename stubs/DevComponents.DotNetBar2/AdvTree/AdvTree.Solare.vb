' Stand-in for DevComponents.AdvTree.AdvTree (continued): the selected node's index, scroll-bar look, column resizing,
' and saving/loading the nodes (names, cell texts, children) to an XML file.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Property GridColumnLineResizeEnabled As Boolean
        Public Property ScrollBarAppearance As DotNetBar.eScrollBarAppearance

        ' Index of the selected node among its siblings; -1 with none selected. Setting it selects the node at that index
        ' among the selected node's siblings (the top nodes with none selected); -1 or an index out of range clears it.
        Public Property SelectedIndex As Integer
            Get
                If SelectedNode Is Nothing Then Return -1
                Return SelectedNode.Index
            End Get
            Set(value As Integer)
                Dim fratelli As NodeCollection = If(SelectedNode IsNot Nothing AndAlso SelectedNode.Parent IsNot Nothing, SelectedNode.Parent.Nodes, Nodes)
                SelectedNode = If(value >= 0 AndAlso value < fratelli.Count, fratelli(value), Nothing)
            End Set
        End Property

        Public Sub Save(fileName As String)
            Dim doc As New System.Xml.Linq.XDocument(New System.Xml.Linq.XElement("AdvTree", Nodes.Cast(Of Node).Select(Function(n) NodoXml(n))))
            doc.Save(fileName)
        End Sub

        Public Sub Load(fileName As String)
            Dim doc = System.Xml.Linq.XDocument.Load(fileName)
            BeginUpdate()
            Nodes.Clear()
            For Each x In doc.Root.Elements("Node")
                Nodes.Add(NodoDaXml(x))
            Next
            EndUpdate()
        End Sub

        Private Shared Function NodoXml(n As Node) As System.Xml.Linq.XElement
            Return New System.Xml.Linq.XElement("Node", New System.Xml.Linq.XAttribute("Name", If(n.Name, "")),
                New System.Xml.Linq.XAttribute("Text", If(n.Text, "")),
                n.Cells.Skip(1).Select(Function(c) New System.Xml.Linq.XElement("Cell", If(c.Text, ""))),
                n.Nodes.Cast(Of Node).Select(Function(f) NodoXml(f)))
        End Function

        Private Shared Function NodoDaXml(x As System.Xml.Linq.XElement) As Node
            Dim n As New Node(CStr(x.Attribute("Text"))) With {.Name = CStr(x.Attribute("Name"))}
            For Each c In x.Elements("Cell")
                n.Cells.Add(New Cell(c.Value))
            Next
            For Each f In x.Elements("Node")
                n.Nodes.Add(NodoDaXml(f))
            Next
            Return n
        End Function
    End Class
End Namespace
