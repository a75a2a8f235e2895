' Stand-in for DevComponents.DotNetBar.ControlContainerItem: an item that hosts a Windows Forms control in a bar.
Namespace DevComponents.DotNetBar
    Public Class ControlContainerItem
        Inherits BaseItem

        Public Property Control As System.Windows.Forms.Control
        Public Property MenuVisibility As eMenuVisibility
        Public Property AllowItemResize As Boolean = True
        Public Property Stretch As Boolean
    End Class
End Namespace
