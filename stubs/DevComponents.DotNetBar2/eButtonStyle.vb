' Stand-in for DevComponents.DotNetBar.eButtonStyle: what a button shows.
Namespace DevComponents.DotNetBar
    Public Enum eButtonStyle
        ImageAndText
    End Enum
End Namespace
