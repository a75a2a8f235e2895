' Stand-in for devDept.Eyeshot.mouseButtonsZPR: the mouse button of zoom/pan/rotate, with the values of Windows Forms MouseButtons.
Namespace devDept.Eyeshot
    Public Enum mouseButtonsZPR
        None = 0
        Left = 1048576
        Right = 2097152
        Middle = 4194304
    End Enum
End Namespace
