' Stand-in for devDept.Eyeshot.zoomStyleType: the zoom style (kept only).
Namespace devDept.Eyeshot
    Public Enum zoomStyleType
        AtCursorLocation
        ViewportCenter
    End Enum
End Namespace
