' Stand-in for DevComponents.DotNetBar.ApplicationButton: the application (file) button of a ribbon.
Namespace DevComponents.DotNetBar
    Public Class ApplicationButton
        Inherits ButtonItem
        Public Property Expanded As Boolean
        Public Property PopupType As ePopupType
        Public Property ImageListSizeSelection As eButtonImageListSelection
        Public Property FixedSize As System.Drawing.Size
        Public Property CanCustomize As Boolean
        Public Property BackstageTab As SuperTabControl
    End Class
End Namespace
