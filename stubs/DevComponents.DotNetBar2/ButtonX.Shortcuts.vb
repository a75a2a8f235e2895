' Stand-in for DevComponents.DotNetBar.ButtonX (continued): its keyboard shortcuts, kept as set (this stand-in's eShortcut values are not key codes).
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Public ReadOnly Property Shortcuts As New List(Of eShortcut)
    End Class
End Namespace
