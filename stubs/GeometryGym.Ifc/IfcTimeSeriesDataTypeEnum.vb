' Stand-in for GeometryGym.Ifc.IfcTimeSeriesDataTypeEnum: how time series values are to be read.
Namespace GeometryGym.Ifc
    Public Enum IfcTimeSeriesDataTypeEnum
        DISCRETE
    End Enum
End Namespace
