' Stand-in for WW.Cad.Model.Tables.LinearUnitFormat: how lengths are written in dimensions (DXF DIMLUNIT).
Namespace WW.Cad.Model.Tables
    Public Enum LinearUnitFormat
        Scientific = 1
        [Decimal] = 2
        Engineering = 3
        Architectural = 4
        Fractional = 5
    End Enum
End Namespace
