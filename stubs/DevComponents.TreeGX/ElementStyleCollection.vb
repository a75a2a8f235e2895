' Stand-in for DevComponents.Tree.ElementStyleCollection: the styles a tree keeps.
Namespace DevComponents.Tree
    Public Class ElementStyleCollection
        Inherits System.Collections.ObjectModel.Collection(Of ElementStyle)
    End Class
End Namespace
