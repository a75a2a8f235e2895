' Stand-in for devDept.Graphics.colorThemeType: the colour theme (kept only).
Namespace devDept.Graphics
    Public Enum colorThemeType
        Auto
        Light
        Dark
    End Enum
End Namespace
