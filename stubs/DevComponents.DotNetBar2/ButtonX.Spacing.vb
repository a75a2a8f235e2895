' Stand-in for DevComponents.DotNetBar.ButtonX (continued): the space between its image and its text, kept as set.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Public Property ImageTextSpacing As Integer
    End Class
End Namespace
