' Stands in for Charting.ChartValueType: the type of the X or Y values of a series.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum ChartValueType
        [Auto]
        [Double]
        [Single]
        Int32
        Int64
        UInt32
        UInt64
        [String]
        DateTime
        [Date]
        Time
        DateTimeOffset
    End Enum
End Namespace
