' Stand-in for devDept.Geometry.linearUnitsType: the length unit a file is written in.
Namespace devDept.Geometry
    Public Enum linearUnitsType
        Unitless
        Millimeters
        Centimeters
        Meters
        Inches
        Feet
    End Enum
End Namespace
