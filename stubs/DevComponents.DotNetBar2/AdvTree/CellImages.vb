' Stand-in for DevComponents.AdvTree.CellImages: the images a cell shows.
Namespace DevComponents.AdvTree
    Public Class CellImages
        Public Property Image As System.Drawing.Image
        Public Property ImageIndex As Integer = -1
    End Class
End Namespace
