' Stand-in for devDept.Eyeshot.silhouettesDrawingType: whether and how silhouettes are drawn.
Namespace devDept.Eyeshot
    Public Enum silhouettesDrawingType
        None
        PreserveQuality
        LastFrame
        Always
    End Enum
End Namespace
