' Stand-in for GeometryGym.Ifc.IfcLayerSetDirectionEnum: the element axis across which layers are built up.
Namespace GeometryGym.Ifc
    Public Enum IfcLayerSetDirectionEnum
        AXIS2
        AXIS3
    End Enum
End Namespace
