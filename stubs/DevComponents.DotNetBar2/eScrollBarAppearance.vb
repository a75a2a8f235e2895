' Stand-in for DevComponents.DotNetBar.eScrollBarAppearance: how a control draws its scroll bars.
Namespace DevComponents.DotNetBar
    Public Enum eScrollBarAppearance
        [Default]
        ApplicationScroll
    End Enum
End Namespace
