' Stand-in for DevComponents.DotNetBar.ContextMenuBar: a holder of popup items (their menus open through the items).
Namespace DevComponents.DotNetBar
    Public Class ContextMenuBar
        Inherits System.ComponentModel.Component

        Public Property Style As eDotNetBarStyle
        Public ReadOnly Property Items As New SubItemsCollection()
    End Class
End Namespace
