' Stand-in for devDept.Graphics.shadowType: the kind of shadows a display mode draws.
Namespace devDept.Graphics
    Public Enum shadowType
        None
        Realistic
        ShadowMap
        Accurate
        FullForSel
    End Enum
End Namespace
