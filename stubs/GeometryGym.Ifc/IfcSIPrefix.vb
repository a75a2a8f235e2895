' Stand-in for GeometryGym.Ifc.IfcSIPrefix: SI prefixes; NONE (0) is no prefix, the rest numbered in the IFC schema's order (callers pass 6 for kilo).
Namespace GeometryGym.Ifc
    Public Enum IfcSIPrefix
        NONE = 0
        KILO = 6
        MILLI = 11
    End Enum
End Namespace
