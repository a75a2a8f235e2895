' Stand-in for DevComponents.DotNetBar.MicroChartColumnStyle: colours of a MicroChart's columns.
Namespace DevComponents.DotNetBar
    Public Class MicroChartColumnStyle
        Public Property PositiveBarColor As System.Drawing.Color = System.Drawing.Color.SteelBlue
        Public Property NegativeBarColor As System.Drawing.Color = System.Drawing.Color.Firebrick
    End Class
End Namespace
