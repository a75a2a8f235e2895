' Stand-in for devDept.Graphics.colorThemeType: the colour theme of a view's background.
Namespace devDept.Graphics
    Public Enum colorThemeType
        [Auto]
        Light
        Dark
    End Enum
End Namespace
