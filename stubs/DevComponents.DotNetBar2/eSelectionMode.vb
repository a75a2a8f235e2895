' Stand-in for DevComponents.DotNetBar.eSelectionMode: how many items of a list can be selected.
Namespace DevComponents.DotNetBar
    Public Enum eSelectionMode
        None
        One
        MultiSimple
        MultiExtended
    End Enum
End Namespace
