' Stand-in for devDept.Eyeshot's zoomStyleType: where the zoom centres.
Namespace devDept.Eyeshot
    Public Enum zoomStyleType
        AtCursorLocation
        ViewportCenter
    End Enum
End Namespace
