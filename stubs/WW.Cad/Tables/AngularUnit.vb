' Stand-in for WW.Cad.Model.Tables.AngularUnit: how angles are written in dimensions (DXF DIMAUNIT).
Namespace WW.Cad.Model.Tables
    Public Enum AngularUnit
        DecimalDegrees = 0
        DegreesMinutesSeconds = 1
        Gradians = 2
        Radians = 3
    End Enum
End Namespace
