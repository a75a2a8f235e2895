' Stand-in for DevComponents.DotNetBar.ApplicationButton: the application (file) button of a ribbon.
Namespace DevComponents.DotNetBar
    Partial Public Class ApplicationButton
        Inherits ButtonItem
    End Class
End Namespace
