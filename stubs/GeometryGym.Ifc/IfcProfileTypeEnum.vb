' Stand-in for GeometryGym.Ifc.IfcProfileTypeEnum: whether a profile is an area or a curve.
Namespace GeometryGym.Ifc
    Public Enum IfcProfileTypeEnum
        AREA
    End Enum
End Namespace
