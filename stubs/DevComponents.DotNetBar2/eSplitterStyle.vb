' Stand-in for DevComponents.DotNetBar.eSplitterStyle: the look of an ExpandableSplitter.
Namespace DevComponents.DotNetBar
    Public Enum eSplitterStyle
        Office2007
        Mozilla
        Default2003
    End Enum
End Namespace
