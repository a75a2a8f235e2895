' Stand-in for devDept.Eyeshot.edgeColorMethodType: where the edge colour of a display mode comes from.
Namespace devDept.Eyeshot
    Public Enum edgeColorMethodType
        EntityColor
        SingleColor
    End Enum
End Namespace
