' Stand-in for Syncfusion.Windows.Forms.Diagram.PortCollection: the ports of a node; an added port belongs to that node.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class PortCollection
        Inherits System.Collections.ObjectModel.Collection(Of ConnectionPoint)

        Private ReadOnly _owner As Node

        Friend Sub New(ByVal owner As Node)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ConnectionPoint)
            item.Container = _owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class
End Namespace
