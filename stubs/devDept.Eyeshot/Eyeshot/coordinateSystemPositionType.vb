' Stand-in for devDept.Eyeshot's coordinateSystemPositionType: the corner of a view's icons.
Namespace devDept.Eyeshot
    Public Enum coordinateSystemPositionType
        TopLeft
        TopRight
        BottomLeft
        BottomRight
    End Enum
End Namespace
