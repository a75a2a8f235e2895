' Stand-in for DevComponents.DotNetBar.eBorderType: the kind of a border.
Namespace DevComponents.DotNetBar
    Public Enum eBorderType
        None
        SingleLine
        RaisedInner
        Etched
        RoundedRectangle
        DashedLine = 5
        Sunken = 6
        ' named by part 028 (solar)
        Flat = 7
    End Enum
End Namespace
