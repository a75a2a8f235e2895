' Stand-in for devDept.Geometry.lineWeightPrintingUnitsType: the unit of line weights when printing.
Namespace devDept.Geometry
    Public Enum lineWeightPrintingUnitsType
        Millimeters
        hundredthsOfMillimeter
        Inches
    End Enum
End Namespace
