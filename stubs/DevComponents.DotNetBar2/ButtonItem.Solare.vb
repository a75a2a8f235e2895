' Stand-in for DevComponents.DotNetBar.ButtonItem (continued): a size that does not follow the text
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Public Property FixedSize As System.Drawing.Size
    End Class
End Namespace
