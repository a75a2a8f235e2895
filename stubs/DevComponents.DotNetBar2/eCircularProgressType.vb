' Stand-in for DevComponents.DotNetBar.eCircularProgressType: the shape a CircularProgress draws.
Namespace DevComponents.DotNetBar
    Public Enum eCircularProgressType
        Line
        Dot
        Donut
        Spoke
        Pie
    End Enum
End Namespace
