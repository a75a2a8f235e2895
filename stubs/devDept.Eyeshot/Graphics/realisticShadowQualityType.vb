' Stand-in for devDept.Graphics.realisticShadowQualityType: the quality of realistic shadows.
Namespace devDept.Graphics
    Public Enum realisticShadowQualityType
        Low
        Medium
        High
    End Enum
End Namespace
