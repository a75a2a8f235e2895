' Stand-in for WW.Cad.Model.Entities.DxfPolylineBase: the common base of the polyline entities.
Namespace WW.Cad.Model.Entities
    Public MustInherit Class DxfPolylineBase
        Inherits DxfEntity
    End Class
End Namespace
