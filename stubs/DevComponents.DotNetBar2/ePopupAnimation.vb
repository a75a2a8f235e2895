' Stand-in for DevComponents.DotNetBar.ePopupAnimation: how a popup menu appears.
Namespace DevComponents.DotNetBar
    Public Enum ePopupAnimation
        ManagerControlled
        None
        Fade
        Slide
        Unfold
        Random
        SystemDefault
    End Enum
End Namespace
