' Stand-in for DevComponents.DotNetBar.Rendering.TreeColorTable: the colours of an AdvTree.
Namespace DevComponents.DotNetBar.Rendering
    Public Class TreeColorTable
        Public Property Selection As New TreeSelectionColors()
    End Class
End Namespace
