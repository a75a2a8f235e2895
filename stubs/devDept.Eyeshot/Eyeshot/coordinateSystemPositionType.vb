' Stand-in for devDept.Eyeshot.coordinateSystemPositionType: the corner of the coordinate icon (kept only).
Namespace devDept.Eyeshot
    Public Enum coordinateSystemPositionType
        TopLeft
        TopRight
        BottomLeft
        BottomRight
    End Enum
End Namespace
