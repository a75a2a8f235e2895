' Stands in for Syncfusion.Windows.Forms.Chart.ChartValueType: what an axis's values are.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartValueType
        [Double]
        Category
        DateTime
        Logarithmic
        Custom
    End Enum
End Namespace
