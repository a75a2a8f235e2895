' Stands in for Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode: how labels of a logarithmic axis are written.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum LogLabelsDisplayMode
        [Default]
        None
        Auto
        Plain
    End Enum
End Namespace
