' Stand-in for GeometryGym.Ifc.IfcUnitEnum: the kinds of named units.
Namespace GeometryGym.Ifc
    Public Enum IfcUnitEnum
        AREAUNIT
        LENGTHUNIT
        MASSUNIT
        POWERUNIT
        THERMODYNAMICTEMPERATUREUNIT
        TIMEUNIT
        VOLUMEUNIT
    End Enum
End Namespace
