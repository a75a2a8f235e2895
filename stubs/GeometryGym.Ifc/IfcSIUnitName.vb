' Stand-in for GeometryGym.Ifc.IfcSIUnitName: SI unit names, numbered in the IFC schema's alphabetical order (callers pass 28 for watt, 21 for second ...).
Namespace GeometryGym.Ifc
    Public Enum IfcSIUnitName
        CUBIC_METRE = 4
        GRAM = 7
        KELVIN = 12
        METRE = 15
        SECOND = 21
        SQUARE_METRE = 24
        WATT = 28
    End Enum
End Namespace
