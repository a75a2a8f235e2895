' Stand-in for GeometryGym.Ifc.IfcDoorTypeEnum: kinds of door type.
Namespace GeometryGym.Ifc
    Public Enum IfcDoorTypeEnum
        DOOR
    End Enum
End Namespace
