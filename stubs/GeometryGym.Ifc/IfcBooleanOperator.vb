' Stand-in for GeometryGym.Ifc.IfcBooleanOperator: how two solids are combined.
Namespace GeometryGym.Ifc
    Public Enum IfcBooleanOperator
        DIFFERENCE
    End Enum
End Namespace
