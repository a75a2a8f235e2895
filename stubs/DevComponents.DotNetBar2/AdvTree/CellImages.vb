' Stand-in for DevComponents.AdvTree.CellImages: the images a cell shows.
Namespace DevComponents.AdvTree
    Public Class CellImages
        Public Property Image As System.Drawing.Image
        Public Property ImageIndex As Integer = -1
        ''' <summary>Whether the cell owns its images and frees them with itself.</summary>
        Public Property AutoDispose As Boolean
    End Class
End Namespace
