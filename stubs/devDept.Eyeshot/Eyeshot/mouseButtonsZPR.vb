' Stand-in for devDept.Eyeshot's mouseButtonsZPR: the mouse button of a navigation setting.
Namespace devDept.Eyeshot
    Public Enum mouseButtonsZPR
        None
        Left
        Middle
        Right
    End Enum
End Namespace
