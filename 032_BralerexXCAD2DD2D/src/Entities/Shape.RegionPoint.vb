Namespace Entities
    Partial Public Class Shape
        Private mRegionPoint As RegionPointCollection
    End Class
End Namespace
