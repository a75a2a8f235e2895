' Stand-in for DevComponents.DotNetBar.ApplicationButton (continued): the backstage tab it opens
Namespace DevComponents.DotNetBar
    Partial Public Class ApplicationButton
        Public Property BackstageTab As SuperTabControl
    End Class
End Namespace
