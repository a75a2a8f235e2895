' Stand-in for DevComponents.DotNetBar.RibbonControl (continued): the settings the chimney-flue program's ribbon sets
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonControl
        Public Property AutoExpand As Boolean = True
        Public Property CanCustomize As Boolean
        Public Property TitleText As String
        Public Property UseCustomizeDialog As Boolean
        Public Property FadeEffect As Boolean
    End Class
End Namespace
