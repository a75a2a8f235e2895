' Stand-in for devDept.Eyeshot.actionType: what the mouse does in the viewport.
Namespace devDept.Eyeshot
    Public Enum actionType
        None
        SelectByPick
        SelectByBox
        SelectVisibleByPick
        SelectVisibleByPickDynamic
        Zoom
        Pan
        Rotate
        ZoomWindow
    End Enum
End Namespace
