' Stand-in for DevComponents.AdvTree.Node (continued): the node's context menu
Namespace DevComponents.AdvTree
    Partial Public Class Node
        ' A ContextMenuStrip opens on right click of the node; other values are kept.
        Private _menu As Object
        Public Shadows Property ContextMenu As Object
            Get
                Return _menu
            End Get
            Set(value As Object)
                _menu = value
                MyBase.ContextMenuStrip = TryCast(value, System.Windows.Forms.ContextMenuStrip)
            End Set
        End Property
    End Class
End Namespace
