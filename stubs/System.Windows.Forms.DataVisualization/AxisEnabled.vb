' Stands in for Charting.AxisEnabled: whether an axis is shown.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum
End Namespace
