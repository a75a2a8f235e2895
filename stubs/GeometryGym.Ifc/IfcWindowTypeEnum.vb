' Stand-in for GeometryGym.Ifc.IfcWindowTypeEnum: kinds of window type.
Namespace GeometryGym.Ifc
    Public Enum IfcWindowTypeEnum
        WINDOW
    End Enum
End Namespace
