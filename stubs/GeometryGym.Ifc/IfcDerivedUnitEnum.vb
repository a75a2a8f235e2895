' Stand-in for GeometryGym.Ifc.IfcDerivedUnitEnum: the kinds of derived units.
Namespace GeometryGym.Ifc
    Public Enum IfcDerivedUnitEnum
        USERDEFINED
    End Enum
End Namespace
