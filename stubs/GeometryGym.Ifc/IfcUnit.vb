' Stand-in for GeometryGym.Ifc.IfcUnit: any unit a value or property can be given in.
Namespace GeometryGym.Ifc
    Public Interface IfcUnit
    End Interface
End Namespace
