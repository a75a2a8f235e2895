''' <summary>The fill of a material's section (Materiale.TipoFill) as the structure tree paints it.</summary>
Public Enum SectionTypeFill
    None = 0
    Solid = 1
    HatchcHorizaontale = 2
    HatchcVerticale = 3
    HatchcInclinato_DX = 4
    HatchcInclinato_SX = 5
    HatchGriglia = 6
    HatchCroce = 7
    Textura = 8
    Gradiente = 9
    Image = 10
    Shadow = 11
    Muratura = 12
    Isolante = 13
End Enum
