' Stand-in for DevComponents.AdvTree.Cell (continued): its name and its style under the mouse
Namespace DevComponents.AdvTree
    Partial Public Class Cell
        Public Property Name As String
        Public Property StyleMouseOver As DevComponents.DotNetBar.ElementStyle
    End Class
End Namespace
