' Stand-in for DevComponents.DotNetBar.ApplicationButton (continued): the settings the chimney-flue program's ribbon sets
Namespace DevComponents.DotNetBar
    Partial Public Class ApplicationButton
        Public Property PopupType As ePopupType
        Public Property ImageListSizeSelection As eButtonImageListSelection
        Public Property FixedSize As System.Drawing.Size
    End Class
End Namespace
