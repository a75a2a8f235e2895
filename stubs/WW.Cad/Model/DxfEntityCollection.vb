' Stand-in for WW.Cad.Model.Entities.DxfEntityCollection: the entities of a model or block.
Namespace WW.Cad.Model.Entities
    Public Class DxfEntityCollection
        Inherits System.Collections.ObjectModel.Collection(Of DxfEntity)
    End Class
End Namespace
