' Stand-in for DevComponents.DotNetBar.SuperTabControlBox: the box of close/menu buttons of a tab strip.
Namespace DevComponents.DotNetBar
    Public Class SuperTabControlBox
        Public Property Visible As Boolean = True
    End Class
End Namespace
