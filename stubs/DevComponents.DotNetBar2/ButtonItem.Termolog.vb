' Stand-in for DevComponents.DotNetBar.ButtonItem (continued): the image shown while the mouse is over it and its outline
' (kept as set), and MouseDown, raised by the control that shows the item.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Public Property HoverImage As System.Drawing.Image
        Public Property Shape As ShapeDescriptor
        Public Event MouseDown As System.Windows.Forms.MouseEventHandler

        ''' <summary>Called by the control showing the item when a mouse button goes down on it.</summary>
        Public Sub RaiseMouseDown(e As System.Windows.Forms.MouseEventArgs)
            RaiseEvent MouseDown(Me, e)
        End Sub
    End Class
End Namespace
