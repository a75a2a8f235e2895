' Stand-in for DevComponents.DotNetBar.eBorderType: the kind of a border.
Namespace DevComponents.DotNetBar
    Public Enum eBorderType
        None
        SingleLine
        RaisedInner
        Etched
        RoundedRectangle
    End Enum
End Namespace
