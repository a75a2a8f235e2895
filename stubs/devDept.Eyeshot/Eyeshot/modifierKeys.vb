' Stand-in for devDept.Eyeshot.modifierKeys: the modifier key of zoom/pan/rotate, with the values of Windows Forms Keys.
Namespace devDept.Eyeshot
    Public Enum modifierKeys
        None = 0
        Shift = 65536
        Ctrl = 131072
        Alt = 262144
    End Enum
End Namespace
