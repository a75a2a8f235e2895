' Stand-in for DevComponents.DotNetBar.ButtonItem (continued): giving the focus back (nothing to give back here)
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Public Sub ReleaseFocus()
        End Sub
    End Class
End Namespace
