' Stand-in for DevComponents.DotNetBar.eButtonStyle: what a button shows.
Namespace DevComponents.DotNetBar
    Public Enum eButtonStyle
        ImageAndText
        TextOnlyAlways
    End Enum
End Namespace
