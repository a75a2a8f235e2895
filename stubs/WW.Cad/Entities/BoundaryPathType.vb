' Stand-in for WW.Cad.Model.Entities.BoundaryPathType: the kind of outline a hatch boundary is made of.
Namespace WW.Cad.Model.Entities
    Public Enum BoundaryPathType
        None = 0
        External = 1
        Polyline = 2
    End Enum
End Namespace
