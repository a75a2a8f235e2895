' Stand-in for Syncfusion.Drawing.PatternStyle: the hatch of a pattern fill.
Namespace Syncfusion.Drawing
    Public Enum PatternStyle
        None
        Percent05
        Percent10
        Percent20
        Percent25
        Percent30
        Percent40
        Percent50
        Percent60
        Percent70
        Percent75
        Percent80
        Percent90
        ZigZag
    End Enum
End Namespace
