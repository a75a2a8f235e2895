' Stand-in for GeometryGym.Ifc.IfcDirectionSenseEnum: whether layers are built up along or against the axis.
Namespace GeometryGym.Ifc
    Public Enum IfcDirectionSenseEnum
        POSITIVE
        NEGATIVE
    End Enum
End Namespace
