' Stand-in for WW.Cad.Model.Entities.TextHorizontalAlignment: DXF TEXT group 72.
Namespace WW.Cad.Model.Entities
    Public Enum TextHorizontalAlignment
        Left = 0
        Center = 1
        Right = 2
        Aligned = 3
        Middle = 4
        Fit = 5
    End Enum
End Namespace
