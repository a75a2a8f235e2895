' Stand-in for DevComponents.DotNetBar.CheckBoxItem: a check box of a bar.
Namespace DevComponents.DotNetBar
    Public Class CheckBoxItem
        Inherits BaseItem
    End Class
End Namespace
