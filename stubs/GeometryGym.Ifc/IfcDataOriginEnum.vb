' Stand-in for GeometryGym.Ifc.IfcDataOriginEnum: where time series data come from.
Namespace GeometryGym.Ifc
    Public Enum IfcDataOriginEnum
        PREDICTED
    End Enum
End Namespace
