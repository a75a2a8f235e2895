' Stand-in for DevComponents.DotNetBar.ElementStyle: the style (class name, corner shape) of a control's background or border.
Namespace DevComponents.DotNetBar
    Public Class ElementStyle
        Public Property [Class] As String = ""
        Public Property CornerType As eCornerType
    End Class
End Namespace
