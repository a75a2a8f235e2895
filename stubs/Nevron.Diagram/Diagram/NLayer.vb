' Stand-in for Nevron.Diagram.NLayer: a named layer of a drawing holding shapes.
Namespace Nevron.Diagram
    Public Class NLayer
        Inherits NDiagramElement
        Private ReadOnly mChildren As New List(Of Dom.INNode)

        Public Sub AddChild(node As Dom.INNode)
            mChildren.Add(node)
        End Sub

        Public Sub RemoveAllChildren()
            mChildren.Clear()
        End Sub

        ''' <summary>The children that pass filter, all of them when filter is Nothing.</summary>
        Public Function Children(filter As Predicate(Of Dom.INNode)) As Dom.NNodeList
            Dim list As New Dom.NNodeList()
            For Each node As Dom.INNode In mChildren
                If filter Is Nothing OrElse filter(node) Then list.Add(node)
            Next
            Return list
        End Function
    End Class
End Namespace
