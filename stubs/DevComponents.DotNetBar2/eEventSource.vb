' Stand-in for DevComponents.DotNetBar.eEventSource: what started an action.
Namespace DevComponents.DotNetBar
    Public Enum eEventSource
        Code
        Keyboard
        Mouse
    End Enum
End Namespace
