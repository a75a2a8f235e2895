' Stand-in for DevComponents.DotNetBar.ButtonX (continued): the fade look (Expanded is in ButtonX.vb).
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Public Property FadeEffect As Boolean
    End Class
End Namespace
