' Stand-in for GeometryGym.Ifc.IfcSlabTypeEnum: kinds of slab.
Namespace GeometryGym.Ifc
    Public Enum IfcSlabTypeEnum
        NOTDEFINED
        ROOF
    End Enum
End Namespace
