' Stand-in for DevComponents.DotNetBar.eBorderType: the kind of a border.
Namespace DevComponents.DotNetBar
    Public Enum eBorderType
        None
        SingleLine
        RaisedInner
        Etched
        DashedLine = 4
        Sunken = 5
    End Enum
End Namespace
