' Stand-in for GeometryGym.Ifc.IfcElementCompositionEnum: whether a spatial element is whole, a complex or a part.
Namespace GeometryGym.Ifc
    Public Enum IfcElementCompositionEnum
        ELEMENT
    End Enum
End Namespace
