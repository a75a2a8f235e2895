' Stand-in for DevComponents.DotNetBar.Controls.eWarningBoxColorScheme: the colours of a warning box.
Namespace DevComponents.DotNetBar.Controls
    Public Enum eWarningBoxColorScheme
        [Default]
        Green
        Yellow
        Red
        Custom
    End Enum
End Namespace
