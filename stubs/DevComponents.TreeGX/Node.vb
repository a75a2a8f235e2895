' Stand-in for DevComponents.Tree.Node: one box of the tree, with its text, style and child nodes; the tree sets its Bounds when it lays out.
Namespace DevComponents.Tree
    Public Class Node
        Private ReadOnly _nodes As NodeCollection

        Public Sub New()
            _nodes = New NodeCollection(Me)
        End Sub

        Public Property Text As String = ""
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Selectable As Boolean = True
        Public Property Expanded As Boolean
        Public Property Style As ElementStyle
        Public Property ImageAlignment As eCellPartAlignment
        Public Property DragDropEnabled As Boolean = True
        Public Property Bounds As System.Drawing.Rectangle
        Public Property Parent As Node

        Public ReadOnly Property Nodes As NodeCollection
            Get
                Return _nodes
            End Get
        End Property
    End Class
End Namespace
